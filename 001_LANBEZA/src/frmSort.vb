' Dialog for choosing up to three cascaded sort levels, each with a field and an ascending or
' descending direction, for a record list. The caller sets RecordList and then DisplayType.
' Setting DisplayType runs UpdateDisplay, which loads the field tables into the three combos and
' then shows the list's current Sort through PopulateExisting. The combo handler keeps the levels
' consistent: a level is enabled only after the one above it is chosen, and the same field is
' never held twice. On OK, the chosen levels become the list's sort clauses, and when chkDefault
' is ticked they are also saved as the list type's template in INIFile.
Option Explicit On

Public Class frmSort
	Inherits LANBEZA.frmBaseForm
    ''' <summary>
    ''' Selects which field tables UpdateDisplay loads and which INIFile section cmdOK_Click writes
    ''' to.
    ''' </summary>
    Private mintDisplayType As ListTypes
    ''' <summary>
    ''' One flag per level, indexed 0 to 2 like the combos; a level's flag is reset to False
    ''' whenever that level is cleared.
    ''' </summary>
    Private mblnSortDirection(2) As Boolean 'Ascending=False, Descending=True
    ''' <summary>
    ''' mstrFields, mstrDisplay and mstrTypes are parallel arrays, and a combo's SelectedIndex
    ''' indexes all three.
    ''' </summary>
    Private mstrFields() As String
    Private mstrDisplay() As String
    Private mstrTypes() As String
    Private mcRecordList As clsRecordList
	
	Public Property RecordList() As clsRecordList
		Get
			RecordList = mcRecordList
		End Get
		Set(ByVal Value As clsRecordList)
			mcRecordList = Value
		End Set
	End Property
	
	''' <summary>
	''' Set RecordList before this property, because the setter immediately runs UpdateDisplay and
	''' PopulateExisting, which loops over mcRecordList.Sort.
	''' </summary>
	Friend WriteOnly Property DisplayType() As ListTypes
		Set(ByVal Value As ListTypes)
			mintDisplayType = Value
			Call UpdateDisplay()
		End Set
	End Property
	
	
	''' <summary>
	''' The level index (0 to 2) comes from the sender's control name; ChooseItem is passed intIndex
	''' + 1 to address this level's own controls and intIndex + 2 to address the next level's
	''' controls.
	''' </summary>
	Private Sub cboSort_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSort3.SelectedIndexChanged, cboSort2.SelectedIndexChanged, cboSort1.SelectedIndexChanged
        Dim intIndex As Short
        If CType(eventSender, ComboBox).Name = "cboSort1" Then intIndex = 0
        If CType(eventSender, ComboBox).Name = "cboSort2" Then intIndex = 1
        If CType(eventSender, ComboBox).Name = "cboSort3" Then intIndex = 2
        ' Choosing a field unlocks this level's direction button and the next combo; clearing it
        ' resets this level to ascending and empties and locks the level below.
        If CType(eventSender, ComboBox).SelectedIndex >= 0 Then
            CType(ModGeneral.ChooseItem(intIndex + 1, cmdDirection1, cmdDirection2, cmdDirection3), Button).Enabled = True
            If intIndex < 2 Then
                CType(ModGeneral.ChooseItem(intIndex + 2, cboSort1, cboSort2, cboSort3), ComboBox).Enabled = True
            End If
        Else
            CType(ModGeneral.ChooseItem(intIndex + 1, cmdDirection1, cmdDirection2, cmdDirection3), Button).Enabled = False
            CType(ModGeneral.ChooseItem(intIndex + 1, cmdDirection1, cmdDirection2, cmdDirection3), Button).Image = ImageList1.Images(0)
            mblnSortDirection(intIndex) = False
            If intIndex < 2 Then
                ' Setting the next combo to -1 raises its own SelectedIndexChanged, so the clear
                ' cascades down: clearing level 1 clears level 2, whose handler then clears and
                ' locks level 3.
                CType(ModGeneral.ChooseItem(intIndex + 2, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex = -1
                CType(ModGeneral.ChooseItem(intIndex + 2, cboSort1, cboSort2, cboSort3), ComboBox).Enabled = False
                CType(ModGeneral.ChooseItem(intIndex + 2, cmdDirection1, cmdDirection2, cmdDirection3), Button).Enabled = False
            End If
        End If
        
        ' No field may appear at two levels; of two matching levels the lower one loses. Example:
        ' picking Surname in cboSort3 while cboSort1 holds Surname clears cboSort3 itself, while
        ' picking in cboSort1 a field held by cboSort2 clears cboSort2 instead.
        Dim intTemp As Integer
        For intTemp = 0 To 2
            If intTemp <> intIndex Then
                If CType(ModGeneral.ChooseItem(intTemp + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex = CType(eventSender, ComboBox).SelectedIndex Then
                    If intTemp < intIndex Then
                        CType(eventSender, ComboBox).SelectedIndex = -1
                    Else
                        CType(ModGeneral.ChooseItem(intTemp + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex = -1
                    End If
                End If
            End If
        Next intTemp
    End Sub
	
	Private Sub cboSort_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboSort3.KeyUp, cboSort2.KeyUp, cboSort1.KeyUp
		Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
		
		' Delete or Backspace empties the level, which runs the cascading clear in
		' cboSort_SelectedIndexChanged.
		If KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Back Then
			CType(eventSender, ComboBox).SelectedIndex = -1
			KeyCode = System.Windows.Forms.Keys.None
		End If
		
	End Sub
	
    ''' <summary>
    ''' Each click toggles that level's direction and swaps the button image: image 1 shows
    ''' descending and image 0 shows ascending. PopulateExisting also calls this handler, so it
    ''' depends on the toggle starting from ascending.
    ''' </summary>
    Private Sub cmdDirection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDirection3.Click, cmdDirection2.Click, cmdDirection1.Click
        Dim intIndex As Short
        If CType(eventSender, Button).Name = "cmdDirection1" Then intIndex = 0
        If CType(eventSender, Button).Name = "cmdDirection2" Then intIndex = 1
        If CType(eventSender, Button).Name = "cmdDirection3" Then intIndex = 2

        mblnSortDirection(intIndex) = Not mblnSortDirection(intIndex)
        CType(eventSender, Button).Image = CType(IIf(mblnSortDirection(intIndex), ImageList1.Images(1), ImageList1.Images(0)), System.Drawing.Image)
        ' Focus is moved to OK so the direction button does not keep it.
        cmdOK.Focus()

    End Sub

    ''' <summary>
    ''' The chosen levels are rebuilt from scratch into the sort or the default sort, depending on
    ''' chkDefault. Each level passes its field name, its type (string, number, date or boolean) and
    ''' "DESC", or an empty string for ascending.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim intCount As Short

        'clear sort list
        mcRecordList.Sort.Clear()
        ' The default sort is only replaced when the checkbox is ticked; otherwise the existing
        ' default is left as it is.
        If chkDefault.Checked Then mcRecordList.DefaultSort.Clear()

        'add all sort criteria to list
        For intCount = 0 To 2
            ' Empty levels are skipped. Because of the cascade, the chosen levels are normally the
            ' leading ones, so sort order follows level order.
            If CType(ModGeneral.ChooseItem(intCount + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex >= 0 Then
                If chkDefault.Checked Then
                    mcRecordList.AddDefaultSortClause(mstrFields(CType(ModGeneral.ChooseItem(intCount + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex), _
                                                      mstrTypes(CType(ModGeneral.ChooseItem(intCount + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex), _
                                                      IIf(mblnSortDirection(intCount), "DESC", "").ToString)
                Else
                    mcRecordList.AddSortClause(mstrFields(CType(ModGeneral.ChooseItem(intCount + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex), _
                                               mstrTypes(CType(ModGeneral.ChooseItem(intCount + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex), _
                                               IIf(mblnSortDirection(intCount), "DESC", "").ToString)
                End If
            End If
        Next

        'if default sort, then save it in the settings as a template
        If chkDefault.Checked Then
            ' The template is read back from mcRecordList.Sort, so it records whatever clauses the
            ' add calls above left in that collection, at positions 0 to 2.
            Select Case mintDisplayType
                Case ListTypes.SongList
                    If mcRecordList.Sort.Count > 0 Then
                        INIFile.SongListSort.Sort1Field = mcRecordList.Sort(0).FieldName
                        INIFile.SongListSort.Sort1FieldType = mcRecordList.Sort(0).FieldType
                        INIFile.SongListSort.Sort1Dir = mcRecordList.Sort(0).Direction
                    Else
                        ' Unused levels are written as empty strings so that a deeper level saved
                        ' earlier does not survive a shorter template.
                        INIFile.SongListSort.Sort1Field = ""
                        INIFile.SongListSort.Sort1FieldType = ""
                        INIFile.SongListSort.Sort1Dir = ""
                    End If

                    If mcRecordList.Sort.Count > 1 Then
                        INIFile.SongListSort.Sort2Field = mcRecordList.Sort(1).FieldName
                        INIFile.SongListSort.Sort2FieldType = mcRecordList.Sort(1).FieldType
                        INIFile.SongListSort.Sort2Dir = mcRecordList.Sort(1).Direction
                    Else
                        INIFile.SongListSort.Sort2Field = ""
                        INIFile.SongListSort.Sort2FieldType = ""
                        INIFile.SongListSort.Sort2Dir = ""
                    End If

                    If mcRecordList.Sort.Count > 2 Then
                        INIFile.SongListSort.Sort3Field = mcRecordList.Sort(2).FieldName
                        INIFile.SongListSort.Sort3FieldType = mcRecordList.Sort(2).FieldType
                        INIFile.SongListSort.Sort3Dir = mcRecordList.Sort(2).Direction
                    Else
                        INIFile.SongListSort.Sort3Field = ""
                        INIFile.SongListSort.Sort3FieldType = ""
                        INIFile.SongListSort.Sort3Dir = ""
                    End If
                ' Meeting lists have no sortable fields, so no template is saved for them.
                Case ListTypes.MeetingList
                    'N/A
                Case ListTypes.ContactList
                    If mcRecordList.Sort.Count > 0 Then
                        INIFile.ContactListSort.Sort1Field = mcRecordList.Sort(0).FieldName
                        INIFile.ContactListSort.Sort1FieldType = mcRecordList.Sort(0).FieldType
                        INIFile.ContactListSort.Sort1Dir = mcRecordList.Sort(0).Direction
                    Else
                        INIFile.ContactListSort.Sort1Field = ""
                        INIFile.ContactListSort.Sort1FieldType = ""
                        INIFile.ContactListSort.Sort1Dir = ""
                    End If

                    If mcRecordList.Sort.Count > 1 Then
                        INIFile.ContactListSort.Sort2Field = mcRecordList.Sort(1).FieldName
                        INIFile.ContactListSort.Sort2FieldType = mcRecordList.Sort(1).FieldType
                        INIFile.ContactListSort.Sort2Dir = mcRecordList.Sort(1).Direction
                    Else
                        INIFile.ContactListSort.Sort2Field = ""
                        INIFile.ContactListSort.Sort2FieldType = ""
                        INIFile.ContactListSort.Sort2Dir = ""
                    End If

                    If mcRecordList.Sort.Count > 2 Then
                        INIFile.ContactListSort.Sort3Field = mcRecordList.Sort(2).FieldName
                        INIFile.ContactListSort.Sort3FieldType = mcRecordList.Sort(2).FieldType
                        INIFile.ContactListSort.Sort3Dir = mcRecordList.Sort(2).Direction
                    Else
                        INIFile.ContactListSort.Sort3Field = ""
                        INIFile.ContactListSort.Sort3FieldType = ""
                        INIFile.ContactListSort.Sort3Dir = ""
                    End If
                Case ListTypes.ResourceList
                    If mcRecordList.Sort.Count > 0 Then
                        INIFile.ResourceListSort.Sort1Field = mcRecordList.Sort(0).FieldName
                        INIFile.ResourceListSort.Sort1FieldType = mcRecordList.Sort(0).FieldType
                        INIFile.ResourceListSort.Sort1Dir = mcRecordList.Sort(0).Direction
                    Else
                        INIFile.ResourceListSort.Sort1Field = ""
                        INIFile.ResourceListSort.Sort1FieldType = ""
                        INIFile.ResourceListSort.Sort1Dir = ""
                    End If

                    If mcRecordList.Sort.Count > 1 Then
                        INIFile.ResourceListSort.Sort2Field = mcRecordList.Sort(1).FieldName
                        INIFile.ResourceListSort.Sort2FieldType = mcRecordList.Sort(1).FieldType
                        INIFile.ResourceListSort.Sort2Dir = mcRecordList.Sort(1).Direction
                    Else
                        INIFile.ResourceListSort.Sort2Field = ""
                        INIFile.ResourceListSort.Sort2FieldType = ""
                        INIFile.ResourceListSort.Sort2Dir = ""
                    End If

                    If mcRecordList.Sort.Count > 2 Then
                        INIFile.ResourceListSort.Sort3Field = mcRecordList.Sort(2).FieldName
                        INIFile.ResourceListSort.Sort3FieldType = mcRecordList.Sort(2).FieldType
                        INIFile.ResourceListSort.Sort3Dir = mcRecordList.Sort(2).Direction
                    Else
                        INIFile.ResourceListSort.Sort3Field = ""
                        INIFile.ResourceListSort.Sort3FieldType = ""
                        INIFile.ResourceListSort.Sort3Dir = ""
                    End If
            End Select

        End If

        'Commit
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
	
    ''' <summary>
    ''' Rebuilds the three combos for the current list type from three pipe-delimited strings whose
    ''' positions line up. For example, in the contact list, position 3 is shown as "Postcode",
    ''' sorts on the field Postcode, and has the type number.
    ''' </summary>
    Private Sub UpdateDisplay()
        Dim strFields As String = ""
        Dim intCount As Integer
        Dim strDisplay As String = ""
        Dim strTypes As String = ""

        Select Case mintDisplayType
            Case ListTypes.SongList
                strDisplay = "Song title|Music composer|Words composer|Arranger|Source|Song number|Overhead number|Bible reference|Key signature|Beat/timing"
                strFields = "Title|AuthorMusic|AuthorWords|Arranged|Source|SongNumber|Overhead|BibleReference|Signature|Beat"
                strTypes = "string|string|string|string|string|number|number|string|string|string"
                ' Points the form's help at the topic for this list type.
                gcHelp.SetKeyword(Me.Name, "Form", "Song searching and sorting")
            Case ListTypes.MeetingList
                strDisplay = ""
                strFields = ""
                strTypes = ""
            Case ListTypes.ContactList
                strDisplay = "Surname|First name|Suburb|Postcode|Role|Active"
                strFields = "Surname|FirstName|Suburb|Postcode|PreferredRole|Active"
                strTypes = "string|string|string|number|string|boolean"
                gcHelp.SetKeyword(Me.Name, "Form", "Contact searching and sorting")
            Case ListTypes.ResourceList
                strDisplay = "Type|Description|Purchased|Cost|Last Maintenance|Next Maintenance"
                strFields = "TypeName|Description|Purchased|Cost|LastMaintenance|NextMaintenance"
                strTypes = "string|string|date|number|date|date"
                gcHelp.SetKeyword(Me.Name, "Form", "Resource searching and sorting")
        End Select

        ' Split yields arrays in the same order as the strings, which keeps display text, field
        ' name and type aligned by index.
        mstrDisplay = strDisplay.Split("|"c)
        mstrFields = strFields.Split("|"c)
        mstrTypes = strTypes.Split("|"c)

        ' All three combos get the identical item list, so one SelectedIndex means the same field
        ' at every level.
        cboSort1.Items.Clear()
        cboSort2.Items.Clear()
        cboSort3.Items.Clear()

        For intCount = 0 To mstrDisplay.Length - 1
            cboSort1.Items.Add(mstrDisplay(intCount))
            cboSort2.Items.Add(mstrDisplay(intCount))
            cboSort3.Items.Add(mstrDisplay(intCount))
        Next

        ' This must run after the combos are filled, because it selects items by index.
        PopulateExisting()

    End Sub

    ''' <summary>
    ''' Shows each existing sort criterion at its level in order: the first criterion goes to
    ''' cboSort1, and so on. Each criterion's FieldName is matched against mstrFields to find the
    ''' combo index.
    ''' </summary>
    Private Sub PopulateExisting()
        Dim intIndex As Integer
        Dim sc As clsRecordList.SortCriteria
        Dim intcount As Integer = 0
        'show all existing sort criteria
        For Each sc In mcRecordList.Sort
            For intIndex = 0 To mstrFields.Length - 1
                If mstrFields(intIndex) = sc.FieldName Then
                    ' Selecting the item raises SelectedIndexChanged, which unlocks this level's
                    ' direction button and the next combo before the next criterion is placed.
                    CType(ModGeneral.ChooseItem(intcount + 1, cboSort1, cboSort2, cboSort3), ComboBox).SelectedIndex = intIndex
                    ' A descending criterion is shown by simulating one click on the level's
                    ' direction button, which flips the flag from ascending and updates the image.
                    If sc.Direction = "DESC" Then cmdDirection_Click(CType(ModGeneral.ChooseItem(intcount + 1, cmdDirection1, cmdDirection2, cmdDirection3), Button), New System.EventArgs)
                    Exit For
                End If
            Next intIndex
            ' The level counter advances even when no field matches, so an unrecognised criterion
            ' leaves its level empty rather than shifting later criteria up.
            intcount += 1
        Next sc
    End Sub



End Class
