''' <summary>
''' The section switcher at the foot of the main window's list panel: a stack of four buttons,
''' built here in the order Songs (0), Meetings (1), Contacts (2), Resources (3). Clicking one, or
''' SelectItem from code (Ctrl+1 to Ctrl+4, start-up), checks it and raises ItemSelected with its
''' index. The inner ToolStrip's name contains "stack", which frmBaseForm looks for to give it
''' larger bold text and extra padding.
''' </summary>
Public Class StackView
    Inherits UserControl

    Private WithEvents tsStack As ToolStrip
    Private mstrItems() As String = {"Songs", "Meetings", "Contacts", "Resources"}

    ''' <summary>
    ''' Raised when an entry is clicked or selected from code; Index is 0 to 3 in the order above.
    ''' </summary>
    Public Event ItemSelected(ByVal Index As Integer)

    Public Sub New()
        MyBase.New()

        tsStack = New ToolStrip
        tsStack.Name = "tsstackItems"
        tsStack.Dock = DockStyle.Top
        tsStack.AutoSize = True
        tsStack.GripStyle = ToolStripGripStyle.Hidden
        tsStack.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        tsStack.CanOverflow = False
        tsStack.Padding = New Padding(0)

        For intIndex As Integer = 0 To mstrItems.Length - 1
            Dim tsbItem As New ToolStripButton(mstrItems(intIndex))
            tsbItem.Name = "tsbStack" & mstrItems(intIndex)
            tsbItem.Tag = intIndex
            tsbItem.DisplayStyle = ToolStripItemDisplayStyle.Text
            tsbItem.TextAlign = ContentAlignment.MiddleLeft
            tsbItem.AutoSize = False
            tsbItem.ToolTipText = "Display the " & mstrItems(intIndex).ToLower & " list (Shortcut: Ctrl+" & (intIndex + 1).ToString & ")"
            AddHandler tsbItem.Click, AddressOf StackItem_Click
            tsStack.Items.Add(tsbItem)
        Next

        Me.Controls.Add(tsStack)
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        SizeItems()
    End Sub

    ''' <summary>
    ''' Checks entry pintIndex (0 Songs, 1 Meetings, 2 Contacts, 3 Resources), unchecks the others
    ''' and raises ItemSelected. An index outside 0 to 3 does nothing.
    ''' </summary>
    Public Sub SelectItem(ByVal pintIndex As Integer)
        If pintIndex < 0 Or pintIndex >= tsStack.Items.Count Then Exit Sub

        For intIndex As Integer = 0 To tsStack.Items.Count - 1
            CType(tsStack.Items(intIndex), ToolStripButton).Checked = (intIndex = pintIndex)
        Next
        RaiseEvent ItemSelected(pintIndex)
    End Sub

    Private Sub StackItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectItem(CInt(CType(sender, ToolStripItem).Tag))
    End Sub

    ''' <summary>
    ''' Each entry spans the full width, one line of the strip's font plus a margin high.
    ''' </summary>
    Private Sub SizeItems()
        Dim intWidth As Integer = Math.Max(tsStack.DisplayRectangle.Width - 2, 20)
        Dim intHeight As Integer = tsStack.Font.Height + 12

        For Each tsiItem As ToolStripItem In tsStack.Items
            tsiItem.Size = New Size(intWidth, intHeight)
        Next
    End Sub

    Private Sub tsStack_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles tsStack.Resize
        SizeItems()
    End Sub

    Private Sub tsStack_FontChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tsStack.FontChanged
        SizeItems()
    End Sub

End Class
