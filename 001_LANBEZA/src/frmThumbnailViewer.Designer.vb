<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThumbnailViewer
    Inherits frmBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ThumbnailView1 = New LANBEZA.ThumbnailView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ThumbnailView1
        '
        Me.ThumbnailView1.AutoScroll = True
        Me.ThumbnailView1.AutoScrollMargin = New System.Drawing.Size(5, 5)
        Me.ThumbnailView1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ThumbnailView1.BackColor = System.Drawing.Color.White
        Me.ThumbnailView1.CausesValidation = False
        Me.ThumbnailView1.Directory = ""
        Me.ThumbnailView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailView1.Location = New System.Drawing.Point(0, 20)
        Me.ThumbnailView1.Name = "ThumbnailView1"
        Me.ThumbnailView1.SelectedFileName = Nothing
        Me.ThumbnailView1.ShowLabels = False
        Me.ThumbnailView1.SingleRow = False
        Me.ThumbnailView1.Size = New System.Drawing.Size(348, 301)
        Me.ThumbnailView1.TabIndex = 0
        Me.ThumbnailView1.ThumbnailSize = New System.Drawing.Size(100, 100)
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(348, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Double click to select an image"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmThumbnailViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 321)
        Me.Controls.Add(Me.ThumbnailView1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "frmThumbnailViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Available images"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ThumbnailView1 As ThumbnailView
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
