''' <summary>
''' Holds a search value together with a comparison operator and turns both into search clauses on a
''' record list. The operator is chosen from a "Search type" submenu added to the context menu, or
''' with the Ctrl+B, Ctrl+N and Ctrl+R shortcuts. Setting Comparison moves the menu tick, switches
''' the read-only state for blank searches, recolours the box and raises ComparisonChanged.
''' AddSearchClause writes the current text and operator into RecordList, and PopulateSearchClause
''' reads matching clauses back, so RecordList must be set before either is called. NumberField,
''' DateField, DataFieldName and DateValue come from the base class and decide how values are typed.
''' </summary>
Public Class ctlTextBoxSearch
    Inherits ctlTextBoxPlus

    ''' <summary>
    ''' Operator codes passed to the record list: LIKE, NOT LIKE, =, !=, &gt;, &gt;=, &lt;, &lt;=,
    ''' plus B (blank) and NB (not blank), which this class turns into = or &lt;&gt; clauses itself.
    ''' </summary>
    Private mstrComparison As String = "LIKE"
    Private mblnDisableBlankSearch As Boolean = False
    Private mblnDisableEquals As Boolean = False
    Private mblnDisableComparisonMenu As Boolean = False
    Private mblnDefaultEquals As Boolean = False
    ''' <summary>
    ''' When empty, text fields send their whole text as one clause; otherwise AddSearchClause
    ''' splits the text into one clause per item.
    ''' </summary>
    Private mstrSplit As String = ""
    Private mnuComparison As ToolStripMenuItem
    ''' <summary>
    ''' Text the user had typed before switching to B or NB, kept so it can be put back when another
    ''' operator is chosen.
    ''' </summary>
    Private mstrHold As String = ""
    Private mcRecordList As clsRecordList

    Public Event ComparisonChanged(ByVal comparison As String)
    Public Event DateError(ByVal sender As Object)
    Public Event NumberError(ByVal sender As Object)

#Region "Properties"

    Public Property RecordList() As clsRecordList
        Get
            RecordList = mcRecordList
        End Get
        Set(ByVal value As clsRecordList)
            mcRecordList = value
        End Set
    End Property

    Public Property SplitChar() As String
        Get
            SplitChar = mstrSplit
        End Get
        Set(ByVal value As String)
            mstrSplit = value
        End Set
    End Property

    Public Property Comparison() As String
        Get
            Comparison = mstrComparison
        End Get
        Set(ByVal value As String)
            mstrComparison = value
            ' The field is stored first because UpdateSelectedItem's colour check reads
            ' Comparison; the event fires on every assignment, even when the value is unchanged.
            UpdateSelectedItem(mstrComparison)
            RaiseEvent ComparisonChanged(mstrComparison)
        End Set
    End Property

    Public Property DisableBlankSearch() As Boolean
        Get
            DisableBlankSearch = mblnDisableBlankSearch
        End Get
        Set(ByVal value As Boolean)
            mblnDisableBlankSearch = value
        End Set
    End Property

    Public Property DefaultEquals() As Boolean
        Get
            DefaultEquals = mblnDefaultEquals
        End Get
        Set(ByVal value As Boolean)
            mblnDefaultEquals = value
            ' Turning DefaultEquals on forces "=" at once; turning it off leaves the current
            ' operator alone, but Reset and Ctrl+R then fall back to LIKE for text fields.
            If mblnDefaultEquals AndAlso Comparison <> "=" Then Comparison = "="
        End Set
    End Property

    Public Property DisableEquals() As Boolean
        Get
            DisableEquals = mblnDisableEquals
        End Get
        Set(ByVal value As Boolean)
            mblnDisableEquals = value
        End Set
    End Property

    Public Property DisableComparisonMenu() As Boolean
        Get
            DisableComparisonMenu = mblnDisableComparisonMenu
        End Get
        Set(ByVal value As Boolean)
            mblnDisableComparisonMenu = value
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()

        ' The submenu is built once per instance, with only the first item ticked to match the
        ' initial LIKE operator.
        If mnuComparison Is Nothing Then
            mnuComparison = New ToolStripMenuItem
            mnuComparison.Text = "Search type"
            mnuComparison.Name = "mnuComparison"
            mnuComparison.DropDownItems.Add("Contains", My.Resources.tick, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Does not contain", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Equals (=)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Does not equal (!=)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Greater than (>)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Greater than or equal to (>=)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Less than (<)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Less than or equal to (<=)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Blank (B)", Nothing, AddressOf SetComparison_Handler)
            mnuComparison.DropDownItems.Add("Not blank (NB)", Nothing, AddressOf SetComparison_Handler)
            ' Appends to the control's existing ContextMenuStrip, so that strip must already exist
            ' once MyBase.New has run.
            ContextMenuStrip.Items.Add(mnuComparison)
        End If
    End Sub

    Public Sub SetComparison_Handler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Matches captions exactly, so a caption changed in the constructor must also change here,
        ' in ContextMenuOpening and in UpdateSelectedItem; an unknown caption leaves Comparison
        ' unchanged.
        Select Case DirectCast(sender, ToolStripDropDownItem).Text
            Case "Contains" : Comparison = "LIKE"
            Case "Does not contain" : Comparison = "NOT LIKE"
            Case "Equals (=)" : Comparison = "="
            Case "Does not equal (!=)" : Comparison = "!="
            Case "Blank (B)" : Comparison = "B"
            Case "Not blank (NB)" : Comparison = "NB"
            Case "Greater than (>)" : Comparison = ">"
            Case "Greater than or equal to (>=)" : Comparison = ">="
            Case "Less than (<)" : Comparison = "<"
            Case "Less than or equal to (<=)" : Comparison = "<="
        End Select
    End Sub

    Private Sub UpdateSelectedItem(ByVal pstrText As String)

        ' Builds the fragment to look for in a caption: "=" becomes "(=)", found only in "Equals
        ' (=)"; LIKE and NOT LIKE have no symbol, so their whole caption is used.
        Dim strComp As String = "(" & pstrText & ")"

        If pstrText = "LIKE" Then strComp = "Contains"
        If pstrText = "NOT LIKE" Then strComp = "Does not contain"

        ' Blank searches show "<B>" or "<NB>" in a read-only box, which AddSearchClause
        ' recognises. Text is held only when non-empty and editable, so going from B straight to
        ' NB keeps the earlier text instead of saving "<B>".
        If pstrText = "B" Or pstrText = "NB" Then
            If Text <> "" And Not Me.ReadOnly Then
                mstrHold = Text
            End If
            Text = "<" & pstrText & ">"
            Me.ReadOnly = True
        Else
            ' Leaving B or NB puts the held text back and empties the hold.
            If Me.ReadOnly Then
                Text = mstrHold
                mstrHold = ""
            End If
            Me.ReadOnly = False
        End If

        ' The match is a case-sensitive substring test, yet each fragment fits one caption only:
        ' "(=)" is not inside "(>=)", "(B)" is not inside "(NB)", and "Contains" is not inside
        ' "Does not contain".
        For Each item As ToolStripDropDownItem In mnuComparison.DropDownItems
            If item.Text.Contains(strComp) Then
                item.Image = My.Resources.tick
            Else
                item.Image = Nothing
            End If
        Next

        UpdateBackgroundColor()
    End Sub

    ''' <summary>
    ''' Items are only ever hidden, and nothing in this class shows them again, so a hidden item
    ''' stays hidden on later openings. Number and date fields lose the Contains options and text
    ''' fields lose the ordering ones.
    ''' </summary>
    Private Sub ctlTextBoxSearch_ContextMenuOpening() Handles Me.ContextMenuOpening
        If NumberField Or DateField Then
            DisableContextMenu("Contains")
            DisableContextMenu("Does not contain")
        Else
            DisableContextMenu("Greater than (>)")
            DisableContextMenu("Greater than or equal to (>=)")
            DisableContextMenu("Less than (<)")
            DisableContextMenu("Less than or equal to (<=)")
        End If

        If DisableBlankSearch Then
            DisableContextMenu("Blank (B)")
            DisableContextMenu("Not blank (NB)")
        End If

        If DisableEquals Then
            DisableContextMenu("Equals (=)")
            DisableContextMenu("Does not equal (!=)")
        End If

        If DisableComparisonMenu Then
            mnuComparison.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' None of the shortcuts act when DisableBlankSearch is set, Ctrl+R included.
    ''' </summary>
    Private Sub ctlTextBoxSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim txtBox As ctlTextBoxSearch = sender

        If DisableBlankSearch = False Then
            If e.KeyCode = Keys.B And e.Control = True Then
                txtBox.Comparison = "B"
                e.SuppressKeyPress = True
            End If

            If e.KeyCode = Keys.N And e.Control = True Then
                txtBox.Comparison = "NB"
                e.SuppressKeyPress = True
            End If

            ' The text is cleared only if the box is editable. From B, the text stays and the
            ' switch to "=" then restores the held text through UpdateSelectedItem, so the earlier
            ' value comes back.
            If e.KeyCode = Keys.R And e.Control = True Then
                If Me.ReadOnly = False Then
                    Me.Text = ""
                End If

                If NumberField Or DateField Then
                    Comparison = "="
                Else
                    If DefaultEquals Then Comparison = "=" Else Comparison = "LIKE"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same defaults as Ctrl+R but runs whatever DisableBlankSearch is, and sets Text
    ''' before the operator change.
    ''' </summary>
    Public Sub Reset()
        Me.Text = ""
        If NumberField Or DateField Then
            Comparison = "="
        Else
            If DefaultEquals Then Comparison = "=" Else Comparison = "LIKE"
        End If
    End Sub

    ''' <summary>
    ''' Adds clauses for DataFieldName based on Text; empty text adds nothing. Blank searches use
    ''' "0" for number fields and an empty string otherwise, with "=" for B and "&lt;&gt;" for NB.
    ''' </summary>
    Public Sub AddSearchClause()
        Select Case Me.Text
            Case "<B>"
                If NumberField Then
                    mcRecordList.AddSearchClause(Me.DataFieldName, "=", "0")
                Else
                    If DateField Then
                        mcRecordList.AddSearchClause(Me.DataFieldName, "=", "")
                    Else
                        mcRecordList.AddSearchClause(Me.DataFieldName, "=", "")
                    End If
                End If

            Case "<NB>"
                If NumberField Then
                    mcRecordList.AddSearchClause(Me.DataFieldName, "<>", "0")
                Else
                    If DateField Then
                        mcRecordList.AddSearchClause(Me.DataFieldName, "<>", "")
                    Else
                        mcRecordList.AddSearchClause(Me.DataFieldName, "<>", "")
                    End If
                End If

            Case Else
                If Me.Text.Length <> 0 Then
                    If NumberField Then
                        ' Numeric text is converted with modGeneral.ValInt before it is sent;
                        ' non-numeric text raises NumberError and adds no clause.
                        If Me.Text <> "0" And IsNumeric(Me.Text) Then
                            mcRecordList.AddSearchClause(Me.DataFieldName, Comparison, modGeneral.ValInt(Text))
                        ElseIf Me.Text <> "0" And Not IsNumeric(Me.Text) Then
                            RaiseEvent NumberError(Me)
                        ElseIf Me.Text = "0" Then
                            mcRecordList.AddSearchClause(Me.DataFieldName, Comparison, modGeneral.ValInt(Text))
                        End If
                    Else
                        If DateField Then
                            ' When DateValue is Nothing, DateError is raised and no clause is
                            ' added.
                            If DateValue IsNot Nothing Then
                                mcRecordList.AddSearchClause(Me.DataFieldName, Comparison, DateValue)
                            Else
                                RaiseEvent DateError(Me)
                            End If
                        Else
                            ' Each split item becomes its own clause, padded with one space on
                            ' each side and passed with True as an extra argument. With SplitChar
                            ' " " and text "rock pop", the clauses hold " rock " and " pop ".
                            If SplitChar <> "" Then
                                Dim strItem As String() = SplitItems(Me.Text)
                                For i As Integer = 0 To strItem.Length - 1
                                    mcRecordList.AddSearchClause(Me.DataFieldName, Comparison, " " & strItem(i) & " ", True)
                                Next i
                            Else
                                mcRecordList.AddSearchClause(Me.DataFieldName, Comparison, Me.Text)
                            End If
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Works in the reverse direction to AddSearchClause, scanning RecordList.Search for clauses on
    ''' this box's DataFieldName. The first match sets Text and Comparison; later matches for the
    ''' same field only append their value after a space and keep the first operator.
    ''' </summary>
    Public Sub PopulateSearchClause()
        Dim i As Integer
        Dim pstrSearchedFields As String = ""

        For i = 0 To mcRecordList.Search.Count - 1
            If Me.DataFieldName = mcRecordList.Search(i).FieldName Then
                If pstrSearchedFields.Contains(Me.DataFieldName) Then
                    Me.Text &= IIf(Me.Text = "", "", " ").ToString & mcRecordList.Search(i).Value.ToString.Trim.Replace("%", "*")
                Else
                    ' This mirrors the blank clauses written by AddSearchClause: a value of "" or
                    ' "0" with "=" shows as B, with "<>" as NB. "%" is shown back as "*".
                    If (mcRecordList.Search(i).Value.ToString = "" Or mcRecordList.Search(i).Value.ToString = "0") And (mcRecordList.Search(i).[Operator] = "=" Or mcRecordList.Search(i).[Operator] = "<>") Then
                        If mcRecordList.Search(i).[Operator] = "=" Then
                            Comparison = "B"
                        Else
                            Comparison = "NB"
                        End If
                    Else
                        If Me.DateField Then
                            ' Date values are written back with gsDateFormat, so the stored value
                            ' must convert with CDate.
                            Me.Text = CDate(mcRecordList.Search(i).Value).ToString(gsDateFormat).Trim.Replace("%", "*")
                        Else
                            Me.Text = mcRecordList.Search(i).Value.ToString.Trim.Replace("%", "*")
                        End If
                        Me.Comparison = mcRecordList.Search(i).[Operator]
                    End If
                    ' Names are added with a trailing space and then checked with Contains to tell
                    ' the first match from later ones.
                    pstrSearchedFields &= Me.DataFieldName & " "
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Spaces inside double quotes become char 254 and commas inside quotes become char 255, so neither
    ''' splits a quoted phrase; commas outside quotes become spaces, quotes are dropped, and both
    ''' markers are restored after the split. With SplitChar " ", rock "hip hop,soul" gives "rock"
    ''' and "hip hop,soul". "*" becomes the "%" wildcard first.
    ''' </summary>
    Private Function SplitItems(ByVal pstrText As String) As String()
        Dim blnInQuotes As Boolean
        Dim pstrOutput() As String
        pstrText = pstrText.Replace("*", "%")
        Dim txtArray() As Char = pstrText.ToCharArray
        For y As Integer = 0 To pstrText.Length - 1
            ' Char 34 is the double quote; each quote flips the in-quotes state, so a single
            ' unmatched quote treats everything after it as quoted.
            If pstrText.Substring(y, 1) = Convert.ToChar(34).ToString Then
                If blnInQuotes = False Then
                    blnInQuotes = True
                Else
                    blnInQuotes = False
                End If
            End If
            If pstrText.Substring(y, 1) = " " And blnInQuotes = True Then
                txtArray(y) = Convert.ToChar(254)
            End If
            If pstrText.Substring(y, 1) = "," And blnInQuotes = True Then
                txtArray(y) = Convert.ToChar(255)
            End If
            If pstrText.Substring(y, 1) = "," And blnInQuotes = False Then
                txtArray(y) = Convert.ToChar(32)
            End If
        Next
        pstrText = New String(txtArray)
        pstrText = pstrText.Replace(Convert.ToChar(34).ToString, "")
        ' Commas outside quotes are spaces by now, so with SplitChar " " they also separate items;
        ' two spaces in a row give an empty item.
        pstrOutput = pstrText.Split(Me.SplitChar)
        For i As Integer = 0 To pstrOutput.Length - 1
            pstrOutput(i) = pstrOutput(i).Replace(Convert.ToChar(255).ToString, ",")
            pstrOutput(i) = pstrOutput(i).Replace(Convert.ToChar(254).ToString, " ")
        Next
        Return pstrOutput
    End Function

    ''' <summary>
    ''' Hides only the first item whose caption equals the text exactly; a caption that matches
    ''' nothing changes nothing.
    ''' </summary>
    Private Sub DisableContextMenu(ByVal pstrText As String)
        For Each item As ToolStripDropDownItem In mnuComparison.DropDownItems
            If item.Text = pstrText Then
                item.Visible = False
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Light blue marks a box that has text and a non-default operator. Number and date fields
    ''' default to "=", and text fields to LIKE, or "=" when DefaultEquals is set. For example, a
    ''' text field with Text "x", Comparison "!=" and DefaultEquals off turns light blue. Read-only
    ''' boxes, as with B and NB, are always ButtonFace.
    ''' </summary>
    Private Sub UpdateBackgroundColor()
        Dim pblnSetFlag As Boolean = False

        If Me.Text <> "" And Me.DisableComparisonMenu = False Then
            If (NumberField Or DateField) And Comparison <> "=" Then pblnSetFlag = True
            If Not NumberField And Not DateField Then
                If (Not DefaultEquals And Comparison <> "LIKE") Or (DefaultEquals And Comparison <> "=") Then
                    pblnSetFlag = True
                End If
            End If
        End If

        If Me.ReadOnly Then Me.BackColor = SystemColors.ButtonFace
        If pblnSetFlag And Not Me.ReadOnly Then Me.BackColor = Color.LightBlue
        If Not pblnSetFlag And Not Me.ReadOnly Then Me.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' With a non-default operator, the box turns light blue as soon as text appears and goes back
    ''' to the window colour when it is emptied.
    ''' </summary>
    Private Sub ctlTextBoxSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' The colour is refreshed here whenever the text changes.
        UpdateBackgroundColor()
    End Sub

End Class
