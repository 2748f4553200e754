''' <summary>
''' The background that a display page takes from INIFile.OHD.Backgrounds: a song page, a Bible
''' page or a custom message page.
''' </summary>
Public Enum BackgroundImageType
    Song = 0
    Bible = 1
    Custom = 2
End Enum

''' <summary>
''' The kind of record a SyncID is made for by GenerateID. The numbers are also the index of the
''' one-letter prefix GenerateID puts in front of the ID, so keep them as listed.
''' </summary>
Public Enum IDTypes
    Song = 0
    Meeting = 1
    Contact = 2
    Resource = 3
    Roster = 4
    ItemType = 5
    MeetingType = 6
    ResourceType = 7
    RoleType = 8
    GroupTitle = 9
    Theme = 10
    CustomMessage = 11
    File = 12
End Enum

''' <summary>
''' How a ctlDisplay draws: Normal is the front of house screen (monitor combo index 0), Foldback
''' the stage screen (index 1) and Sample the small preview that never advances by itself.
''' </summary>
Public Enum DisplayTypes
    Normal = 0
    Foldback = 1
    Sample = 2
End Enum

''' <summary>
''' Display destinations that are not a song ID. They are the negative IntegerValue of the
''' overhead sequence items: -1 the black page, -4 a slide presentation, -5 media; -2 clears
''' every display to pure black.
''' </summary>
Public Enum DisplayDestinations
    Black = -1
    BlackAll = -2
    PowerPoint = -4
    Media = -5
End Enum

''' <summary>
''' Which custom messages modDB.GetListOfCustomMessages lists. It is the 1-based index of
''' ChooseItem there: 1 lists only the messages included on the overhead display.
''' </summary>
Public Enum CustomMessageTypes
    OnOverhead = 1
End Enum

''' <summary>
''' Values of ctlListBoxPlus.PopupType (an Integer), which picks the list's context menu:
''' 0 none, 1 bookmarks, 2 the song menu, 3 the contact menu, 5 the meeting menu. The same
''' values go by other names in PopupType, ListPopupTypes, clsListBoxPopupType,
''' General.ListPopupTypes, modPopups.PopupTypes and ctlListBoxPlus.PopupTypes.
''' </summary>
Public Enum PopupTypes
    None = 0
    SongFolders = 2
    Contacts = 3
    Meetings = 5
End Enum

''' <summary>
''' ctlListBoxPlus.PopupType values, as frmCreateDocument names them (see PopupTypes).
''' </summary>
Public Enum PopupType
    None = 0
    Song = 2
    Meeting = 5
End Enum

''' <summary>
''' ctlListBoxPlus.PopupType values, as frmRosters names them (see PopupTypes).
''' </summary>
Public Enum ListPopupTypes
    RosterContact = 3
End Enum

''' <summary>
''' ctlListBoxPlus.PopupType values, as frmEmail names them (see PopupTypes).
''' </summary>
Public Enum clsListBoxPopupType
    ContactName = 3
End Enum

''' <summary>
''' ctlAlignment.DisplayStyle values: 1 shows only the horizontal row of options.
''' </summary>
Public Enum AlignmentDisplayStyle
    Horizontal = 1
End Enum

''' <summary>
''' Holds ctlListBoxPlus.PopupType values as frmExport names them (see PopupTypes).
''' </summary>
Public Module General
    Public Enum ListPopupTypes
        NoPopup = 0
        Songs = 2
        Contacts = 3
        Meetings = 5
    End Enum
End Module

''' <summary>
''' Holds ctlListBoxPlus.PopupType values as frmBulkDBUpdates' designer names them (see
''' PopupTypes).
''' </summary>
Public Module modPopups
    Public Enum PopupTypes
        None = 0
    End Enum
End Module

Partial Class ctlListBoxPlus
    ''' <summary>
    ''' Values of PopupType: which context menu the list shows. ResourceContacts lists contacts,
    ''' so it takes the contact menu.
    ''' </summary>
    Public Enum PopupTypes
        None = 0
        Bookmarks = 1
        SongLists = 2
        ContactLists = 3
        ResourceContacts = 3
        MeetingLists = 5
    End Enum
End Class

Partial Class ctlAlignment
    ''' <summary>
    ''' Values of DisplayStyle: Standard shows all nine options, NoFooter only the horizontal row.
    ''' </summary>
    Public Enum enumDisplayStyle
        Standard = 0
        NoFooter = 1
    End Enum
End Class
