''' <summary>
''' Text alignment of the overhead display and documents. Saved in the INI file as the number
''' (ToString("d")), so the numbers must stay as they are. Horizontal and vertical values do not
''' overlap.
''' </summary>
Public Enum AlignmentOptions
    HorizontalAlignLeft = 0
    HorizontalAlignCentre = 1
    HorizontalAlignRight = 2
    VerticalAlignTop = 3
    VerticalAlignCentre = 4
    VerticalAlignBottom = 5
End Enum

''' <summary>
''' Direction of a background colour gradient. Saved by name (INI file, CustomMessages table) and
''' read back with CColorShade, which also takes the number. None (0) is the value when no
''' direction is chosen.
''' </summary>
Public Enum ColourShadeDirection
    None = 0
    Vertical = 1
    Horizontal = 2
    DiagonalFwd = 3
    DiagonalBwd = 4
End Enum

''' <summary>
''' Where a song's copyright text is shown on the overhead display. Saved in the INI file by name.
''' </summary>
Public Enum CopyrightDisplay
    None = 0
    BottomAllSlides = 1
    BottomLastSlide = 2
    LastSlide = 3
    FirstSlide = 4
End Enum

''' <summary>
''' The duplicate choice passed to SaveRecord(pintOverride): Replace (2) overwrites the record
''' that has the same name, the "overwrite" answer of the conflict dialog.
''' </summary>
Public Enum UpdateType
    Replace = 2
End Enum
