Partial Class ImageControl
    Inherits System.Windows.Forms.UserControl

    Private _label As System.Windows.Forms.Label = New System.Windows.Forms.Label()
    Private _pictureBox As System.Windows.Forms.PictureBox = New System.Windows.Forms.PictureBox()

End Class
