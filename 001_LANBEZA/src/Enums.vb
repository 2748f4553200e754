''' <summary>
''' Declares numeric codes for three things: which kind of list is in use, bit flags describing the
''' internet connection state, and where text is placed.
''' </summary>
Public Enum ListTypes
    NoList = 0
    SongList = 1
    MeetingList = 2
    ContactList = 3
    ResourceList = 4
    RosterList = 5
    CustomMessagesList = 6
    ' List maintenance lists; 6 to 9 are taken by the grouping lists (5 + a section).
    ItemTypes = 10
    Themes = 11
    MeetingTypes = 12
    RoleTypes = 13
    ResourceTypes = 14
    ''' <summary>
    ''' Each singular name is an alias with the same value as its plural, so `ListTypes.Theme =
    ''' ListTypes.Themes` is true.
    ''' </summary>
    ItemType = ItemTypes
    Theme = Themes
    MeetingType = MeetingTypes
    RoleType = RoleTypes
    ResourceType = ResourceTypes
End Enum
''' <summary>
''' Each value is a distinct single bit, so states combine with Or, and And tests for one. For
''' example, 2 Or 64 gives 66.
''' </summary>
Public Enum INTERNET_Flags
    INTERNET_CONNECTION_MODEM = 1
    INTERNET_CONNECTION_LAN = 2
    INTERNET_CONNECTION_PROXY = 4
    INTERNET_CONNECTION_MODEM_BUSY = 8
    INTERNET_CONNECTION_CONFIGURED = 64
    INTERNET_CONNECTION_OFFLINE = 32
End Enum
Public Enum TextPosition
    HTopLeft = 0
    HTopCenter = 1
    HTopRight = 2
    HBottomLeft = 3
    HBottomCenter = 4
    HBottomRight = 5
    VTopLeft = 6
    VMiddleLeft = 7
    VBottomLeft = 8
    VTopRight = 9
    VMiddleRight = 10
    VBottomRight = 11
    WaterMark = 12
End Enum
