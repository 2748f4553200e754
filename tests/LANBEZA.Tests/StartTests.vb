Imports System.IO
Imports LANBEZA

''' <summary>
''' Issue: LANBEZA compiles and starts. The start on a clean machine and again on the same data.
''' </summary>
<Collection("LANBEZA")>
Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesDatabaseAndSecondStartReopensItWithSettings()
        Dim strConfig As String = StartProgram()
        Dim strDB As String = Path.Combine(gstrDBPath, gstrDBName)
        Assert.StartsWith(strConfig, strDB)
        Assert.True(File.Exists(strDB))
        ' the default lists are in the new database and the song list shows the songs
        Assert.True(GetTableCount("ItemTypes") > 0)
        Assert.True(GetTableCount("Reports") > 0)
        Assert.Equal(0, GetTableCount("Songs"))
        Assert.NotNull(gcSongList)
        INIFile.ChurchName = "St Test's"
        CloseProgram()
        Assert.True(File.Exists(Path.Combine(gstrUserDataPath, INIFile.INIFilename)))

        StartProgram(strConfig)
        Assert.Equal(strDB, Path.Combine(gstrDBPath, gstrDBName))
        Assert.Equal("St Test's", INIFile.ChurchName)
        CloseProgram()
    End Sub
End Class
