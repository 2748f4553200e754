Option Strict On
Option Explicit On

''' <summary>
''' The structure of the Bible: the 66 books in order (book 1 Genesis to 66 Revelation) with their
''' names, testament, chapters and the number of verses in each chapter (the common English
''' versification of the King James Version, 31102 verses). Book numbers are the [Book] values of
''' the Bible tables. Names are matched without regard to case, spaces and full stops, so "1 John",
''' "1John", "I Jn" and "1 Jn." all find book 62.
''' </summary>
Public Class clsBible

    Private Class clsBook
        Public FullName As String
        Public ShortName As String
        Public Testament As String
        Public Variations As New List(Of String)
        Public ChapterVerses() As Integer
    End Class

    ''' <summary>
    ''' Full name | short name | testament | other names and abbreviations | verses per chapter.
    ''' A numbered book (for example 1 Samuel) also takes the number before each other name.
    ''' </summary>
    Private Shared ReadOnly maBookData() As String = { _
        "Genesis|Gen|OT|Ge,Gn|31,25,24,26,32,22,24,22,29,32,32,20,18,24,21,16,27,33,38,18,34,24,20,67,34,35,46,22,35,43,55,32,20,31,29,43,36,30,23,23,57,38,34,34,28,34,31,22,33,26", _
        "Exodus|Exod|OT|Ex,Exo|22,25,22,31,23,30,25,32,35,29,10,51,22,31,27,36,16,27,25,26,36,31,33,18,40,37,21,43,46,38,18,35,23,35,35,38,29,31,43,38", _
        "Leviticus|Lev|OT|Le,Lv|17,16,17,35,19,30,38,36,24,20,47,8,59,57,33,34,16,30,37,27,24,33,44,23,55,46,34", _
        "Numbers|Num|OT|Nu,Nm,Nb|54,34,51,49,31,27,89,26,23,36,35,16,33,45,41,50,13,32,22,29,35,41,30,25,18,65,23,31,40,16,54,42,56,29,34,13", _
        "Deuteronomy|Deut|OT|Dt,Deu|46,37,29,49,33,25,26,20,29,22,32,32,18,29,23,22,20,22,21,20,23,30,25,22,19,19,26,68,29,20,30,52,29,12", _
        "Joshua|Josh|OT|Jos,Jsh|18,24,17,24,15,27,26,35,27,43,23,24,33,15,63,10,18,28,51,9,45,34,16,33", _
        "Judges|Judg|OT|Jdg,Jg,Jdgs|36,23,31,24,31,40,25,35,57,18,40,15,25,20,20,31,13,31,30,48,25", _
        "Ruth|Ruth|OT|Rth,Ru|22,23,18,22", _
        "1 Samuel|1 Sam|OT|Sa,Sm,Sam|28,36,21,22,12,21,17,22,27,27,15,25,23,52,35,23,58,30,24,42,15,23,29,22,44,25,12,25,11,31,13", _
        "2 Samuel|2 Sam|OT|Sa,Sm,Sam|27,32,39,12,25,23,29,18,13,19,27,31,39,33,37,23,29,33,43,26,22,51,39,25", _
        "1 Kings|1 Kgs|OT|Ki,Kgs,Kin,King|53,46,28,34,18,38,51,66,28,29,43,33,34,31,34,34,24,46,21,43,29,53", _
        "2 Kings|2 Kgs|OT|Ki,Kgs,Kin,King|18,25,27,44,27,33,20,29,37,36,21,21,25,29,38,20,41,37,37,21,26,20,37,20,30", _
        "1 Chronicles|1 Chr|OT|Ch,Chr,Chron|54,55,24,43,26,81,40,40,44,14,47,40,14,17,29,43,27,17,19,8,30,19,32,31,31,32,34,21,30", _
        "2 Chronicles|2 Chr|OT|Ch,Chr,Chron|17,18,17,22,14,42,22,18,31,19,23,16,22,15,19,14,19,34,11,37,20,12,21,27,28,23,9,27,36,27,21,33,25,33,27,23", _
        "Ezra|Ezra|OT|Ezr|11,70,13,24,17,22,28,36,15,44", _
        "Nehemiah|Neh|OT|Ne|11,20,32,23,19,19,73,18,38,39,36,47,31", _
        "Esther|Esth|OT|Es,Est|22,23,15,17,14,14,10,17,32,3", _
        "Job|Job|OT|Jb|22,13,26,21,27,30,21,22,35,22,20,25,28,22,35,22,16,21,29,29,34,30,17,25,6,14,23,28,25,31,40,22,33,37,16,33,24,41,30,24,34,17", _
        "Psalms|Ps|OT|Psalm,Psa,Pss,Psm|6,12,8,8,12,10,17,9,20,18,7,8,6,7,5,11,15,50,14,9,13,31,6,10,22,12,14,9,11,12,24,11,22,22,28,12,40,22,13,17,13,11,5,26,17,11,9,14,20,23,19,9,6,7,23,13,11,11,17,12,8,12,11,10,13,20,7,35,36,5,24,20,28,23,10,12,20,72,13,19,16,8,18,12,13,17,7,18,52,17,16,15,5,23,11,13,12,9,9,5,8,28,22,35,45,48,43,13,31,7,10,10,9,8,18,19,2,29,176,7,8,9,4,8,5,6,5,6,8,8,3,18,3,3,21,26,9,8,24,13,10,7,12,15,21,10,20,14,9,6", _
        "Proverbs|Prov|OT|Pr,Pro,Prv|33,22,35,27,23,35,27,36,18,32,31,28,25,35,33,33,28,24,29,30,31,29,35,34,28,28,27,28,27,33,31", _
        "Ecclesiastes|Eccl|OT|Ec,Ecc,Qoh|18,26,22,16,20,12,29,17,18,20,10,14", _
        "Song of Solomon|Song|OT|Song of Songs,Song of Sol,SOS,So,Canticles,Cant|17,17,11,16,16,13,13,14", _
        "Isaiah|Isa|OT|Is|31,22,26,6,30,13,25,22,21,34,16,6,22,32,9,14,14,7,25,6,17,25,18,23,12,21,13,29,24,33,9,20,24,17,10,22,38,22,8,31,29,25,28,28,25,13,15,22,26,11,23,15,12,17,13,12,21,14,21,22,11,12,19,12,25,24", _
        "Jeremiah|Jer|OT|Je,Jr|19,37,25,31,31,30,34,22,26,25,23,17,27,22,21,21,27,23,15,18,14,30,40,10,38,24,22,17,32,24,40,44,26,22,19,32,21,28,18,16,18,22,13,30,5,28,7,47,39,46,64,34", _
        "Lamentations|Lam|OT|La|22,22,66,22,22", _
        "Ezekiel|Ezek|OT|Eze,Ezk|28,10,27,17,17,14,27,18,11,22,25,28,23,23,8,63,24,32,14,49,32,31,49,27,17,21,36,26,21,26,18,32,33,31,15,38,28,23,29,49,26,20,27,31,25,24,23,35", _
        "Daniel|Dan|OT|Da,Dn|21,49,30,37,31,28,28,27,27,21,45,13", _
        "Hosea|Hos|OT|Ho|11,23,5,19,15,11,16,14,17,15,12,14,16,9", _
        "Joel|Joel|OT|Jl,Joe|20,32,21", _
        "Amos|Amos|OT|Am,Amo|15,16,15,13,27,14,17,14,15", _
        "Obadiah|Obad|OT|Ob,Oba|21", _
        "Jonah|Jonah|OT|Jnh,Jon|17,10,10,11", _
        "Micah|Mic|OT|Mc|16,13,12,13,15,16,20", _
        "Nahum|Nah|OT|Na|15,13,19", _
        "Habakkuk|Hab|OT|Hb|17,20,19", _
        "Zephaniah|Zeph|OT|Zep,Zp|18,15,20", _
        "Haggai|Hag|OT|Hg|15,23", _
        "Zechariah|Zech|OT|Zec,Zc|21,13,10,14,11,15,14,23,17,12,17,14,9,21", _
        "Malachi|Mal|OT|Ml|14,17,18,6", _
        "Matthew|Matt|NT|Mt,Mat|25,23,17,25,48,34,29,34,38,42,30,50,58,36,39,28,27,35,30,34,46,46,39,51,46,75,66,20", _
        "Mark|Mark|NT|Mk,Mrk,Mar|45,28,35,41,43,56,37,38,50,52,33,44,37,72,47,20", _
        "Luke|Luke|NT|Lk,Luk|80,52,38,44,39,49,50,56,62,42,54,59,35,35,32,31,37,43,48,47,38,71,56,53", _
        "John|John|NT|Jn,Jhn,Joh|51,25,36,54,47,71,53,59,41,42,57,50,38,31,27,33,26,40,42,31,25", _
        "Acts|Acts|NT|Ac,Act,Acts of the Apostles|26,47,26,37,42,15,60,40,43,48,30,25,52,28,41,40,34,28,41,38,40,30,35,27,27,32,44,31", _
        "Romans|Rom|NT|Ro,Rm|32,29,31,25,21,23,25,39,33,21,36,21,14,23,33,27", _
        "1 Corinthians|1 Cor|NT|Cor|31,16,23,21,13,20,40,13,27,33,34,31,13,40,58,24", _
        "2 Corinthians|2 Cor|NT|Cor|24,17,18,18,21,18,16,24,15,18,33,21,14", _
        "Galatians|Gal|NT|Ga|24,21,29,31,26,18", _
        "Ephesians|Eph|NT|Ephes|23,22,21,32,33,24", _
        "Philippians|Phil|NT|Php,Pp,Phi|30,30,21,23", _
        "Colossians|Col|NT|Col|29,23,25,18", _
        "1 Thessalonians|1 Thess|NT|Th,The,Thes,Thess|10,20,13,18,28", _
        "2 Thessalonians|2 Thess|NT|Th,The,Thes,Thess|12,17,18", _
        "1 Timothy|1 Tim|NT|Ti,Tim|20,15,16,16,25,21", _
        "2 Timothy|2 Tim|NT|Ti,Tim|18,26,17,22", _
        "Titus|Titus|NT|Tit|16,15,15", _
        "Philemon|Phlm|NT|Philem,Phm,Pm|25", _
        "Hebrews|Heb|NT|He|14,18,19,16,14,20,28,13,28,39,40,29,25", _
        "James|Jas|NT|Jm,Jam|27,26,18,17,20", _
        "1 Peter|1 Pet|NT|Pe,Pt,Pet|25,25,22,19,14", _
        "2 Peter|2 Pet|NT|Pe,Pt,Pet|21,22,18", _
        "1 John|1 John|NT|Jn,Jhn,Joh|10,29,24,21,21", _
        "2 John|2 John|NT|Jn,Jhn,Joh|13", _
        "3 John|3 John|NT|Jn,Jhn,Joh|14", _
        "Jude|Jude|NT|Jde,Jud|25", _
        "Revelation|Rev|NT|Re,Rv,Revelations,Apocalypse|20,29,22,11,14,17,17,13,21,11,19,17,18,20,8,21,18,24,21,15,27,21" _
    }

    Private maBooks As New List(Of clsBook)
    Private mdictNames As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Builds the book table and the name look-up.
    ''' </summary>
    Public Sub LoadData()
        maBooks.Clear()
        mdictNames.Clear()
        For Each strLine As String In maBookData
            Dim aryParts() As String = strLine.Split("|"c)
            Dim cBook As New clsBook
            cBook.FullName = aryParts(0)
            cBook.ShortName = aryParts(1)
            cBook.Testament = aryParts(2)
            cBook.ChapterVerses = Array.ConvertAll(aryParts(4).Split(","c), Function(s) Integer.Parse(s))
            maBooks.Add(cBook)
            AddVariation(cBook, cBook.FullName)
            AddVariation(cBook, cBook.ShortName)
            If Char.IsDigit(cBook.FullName(0)) Then
                ' Numbered books: the number is also written as a Roman numeral, an ordinal or a
                ' word ("II Kings", "2nd Kings", "Second Kings") before the name and the short
                ' name; the other abbreviations take the digit only.
                Dim intNumber As Integer = Integer.Parse(cBook.FullName.Substring(0, 1))
                Dim strName As String = cBook.FullName.Substring(2)
                Dim strShort As String = cBook.ShortName.Substring(2)
                Dim aryPrefixes() As String = {New String("I"c, intNumber), {"1st", "2nd", "3rd"}(intNumber - 1), {"First", "Second", "Third"}(intNumber - 1)}
                For Each strPrefix As String In aryPrefixes
                    AddVariation(cBook, strPrefix & " " & strName)
                    AddVariation(cBook, strPrefix & " " & strShort)
                Next
                For Each strOther As String In aryParts(3).Split(","c)
                    AddVariation(cBook, intNumber.ToString & " " & strOther)
                Next
            Else
                For Each strOther As String In aryParts(3).Split(","c)
                    AddVariation(cBook, strOther)
                Next
            End If
        Next
    End Sub

    Private Sub AddVariation(ByVal pcBook As clsBook, ByVal pstrName As String)
        If pstrName.Trim = "" Then Exit Sub
        If Not pcBook.Variations.Contains(pstrName) Then pcBook.Variations.Add(pstrName)
        Dim strKey As String = NameKey(pstrName)
        If Not mdictNames.ContainsKey(strKey) Then mdictNames.Add(strKey, maBooks.IndexOf(pcBook) + 1)
    End Sub

    ''' <summary>
    ''' The form a name is looked up in: lower case without spaces and full stops.
    ''' </summary>
    Private Shared Function NameKey(ByVal pstrName As String) As String
        Return pstrName.Replace(" ", "").Replace(".", "").Replace(ChrW(160), "").ToLowerInvariant
    End Function

    Private Function GetBook(ByVal pintBook As Integer) As clsBook
        If maBooks.Count = 0 Then LoadData()
        If pintBook < 1 Or pintBook > maBooks.Count Then Return Nothing
        Return maBooks(pintBook - 1)
    End Function

    Public ReadOnly Property TotalBooks() As Integer
        Get
            If maBooks.Count = 0 Then LoadData()
            Return maBooks.Count
        End Get
    End Property

    ''' <summary>
    ''' The book number for a name or abbreviation (for example "Gen", "genesis", "1 Cor"), or 0
    ''' when the name is not a book.
    ''' </summary>
    Public Function BookID(ByVal pstrBookName As String) As Integer
        If maBooks.Count = 0 Then LoadData()
        If pstrBookName Is Nothing Then Return 0
        Dim intBook As Integer = 0
        If mdictNames.TryGetValue(NameKey(pstrBookName.Trim), intBook) Then Return intBook
        Return 0
    End Function

    ''' <summary>
    ''' The name of book pintBook: the full name (for example "1 Corinthians") with pblnFull, else
    ''' the short name ("1 Cor"). "" for a number that is not a book.
    ''' </summary>
    Public Function BookName(ByVal pintBook As Integer, ByVal pblnFull As Boolean) As String
        Dim cBook As clsBook = GetBook(pintBook)
        If cBook Is Nothing Then Return ""
        Return If(pblnFull, cBook.FullName, cBook.ShortName)
    End Function

    ''' <summary>
    ''' Every name the book is known by (full name, short name and abbreviations).
    ''' </summary>
    Public Function BookNameVariations(ByVal pstrBook As String) As String()
        Dim cBook As clsBook = GetBook(BookID(pstrBook))
        If cBook Is Nothing Then Return New String() {}
        Return cBook.Variations.ToArray
    End Function

    ''' <summary>
    ''' "OT" or "NT" for a book name, "" when the name is not a book.
    ''' </summary>
    Public Function BookTestament(ByVal pstrBookName As String) As String
        Dim cBook As clsBook = GetBook(BookID(pstrBookName))
        If cBook Is Nothing Then Return ""
        Return cBook.Testament
    End Function

    ''' <summary>
    ''' The number of chapters of a book (0 for a number that is not a book).
    ''' </summary>
    Public Function GetBookChapters(ByVal pintBook As Integer) As Integer
        Dim cBook As clsBook = GetBook(pintBook)
        If cBook Is Nothing Then Return 0
        Return cBook.ChapterVerses.Length
    End Function

    ''' <summary>
    ''' The number of verses in a chapter, or 0 when the book has no such chapter.
    ''' </summary>
    Public Function GetBookChapterVerses(ByVal pintBook As Integer, ByVal pintChapter As Integer) As Integer
        Dim cBook As clsBook = GetBook(pintBook)
        If cBook Is Nothing Then Return 0
        If pintChapter < 1 Or pintChapter > cBook.ChapterVerses.Length Then Return 0
        Return cBook.ChapterVerses(pintChapter - 1)
    End Function

End Class
