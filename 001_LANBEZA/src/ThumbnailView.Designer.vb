Partial Class ThumbnailView

    Private Sub InitializeComponent()
        '= Set default Autoscroll
        Me.AutoScroll = True
        Me.AutoScrollMargin = New Size(5, 5)
        Me.CausesValidation = False
    End Sub

End Class
