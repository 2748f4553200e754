''' <summary>
''' The answer to a title that already exists, as frmDataConflict and frmDataConflictMulti return
''' it in ReturnValue (and as gintRememberedChoice keeps it). 0 means there was no conflict.
''' </summary>
Public Enum ConflictResult
    Cancel = -1
    UseExistingID = 1
    Overwrite = 2
    CreateNew = 3
End Enum
