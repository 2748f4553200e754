''' <summary>
''' A help window that, when it loads, fills four labels with two side-by-side tables of plain text.
''' The first table pairs keystroke combinations with the braced chord notation listed as their
''' result. The second does the same for chords with a bass note. The form only displays these
''' strings; nothing here reacts to the listed keys.
''' </summary>
Public Class frmSongChordsHelp

    ''' <summary>
    ''' All text is set in code rather than in the designer, so editing an entry means editing these
    ''' strings. Row n of each key label lines up visually with row n of its result label.
    ''' </summary>
    Private Sub frmSongChordsHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' There are 25 rows, and each ends with Environment.NewLine, including the last, so
        ' lblResult must keep exactly the same count and order. For example, row 8 "Ctrl+Shift+A"
        ' sits beside "{A#}" and row 13 "Ctrl+Alt+A" beside "{Ab}", so the Shift rows list sharps
        ' and the Alt rows list flats.
        Me.lblShortcut.Text = "Ctrl+A" & Environment.NewLine & _
                                "Ctrl+B" & Environment.NewLine & _
                                "Ctrl+C" & Environment.NewLine & _
                                "Ctrl+D" & Environment.NewLine & _
                                "Ctrl+E" & Environment.NewLine & _
                                "Ctrl+F" & Environment.NewLine & _
                                "Ctrl+G" & Environment.NewLine & _
                                "Ctrl+Shift+A" & Environment.NewLine & _
                                "Ctrl+Shift+C" & Environment.NewLine & _
                                "Ctrl+Shift+D" & Environment.NewLine & _
                                "Ctrl+Shift+F" & Environment.NewLine & _
                                "Ctrl+Shift+G" & Environment.NewLine & _
                                "Ctrl+Alt+A" & Environment.NewLine & _
                                "Ctrl+Alt+B" & Environment.NewLine & _
                                "Ctrl+Alt+D" & Environment.NewLine & _
                                "Ctrl+Alt+E" & Environment.NewLine & _
                                "Ctrl+Alt+G" & Environment.NewLine & _
                                "Ctrl+A+6" & Environment.NewLine & _
                                "Ctrl+A+7" & Environment.NewLine & _
                                "Ctrl+A+M" & Environment.NewLine & _
                                "Ctrl+A+M+7" & Environment.NewLine & _
                                "Ctrl+A+4" & Environment.NewLine & _
                                "Ctrl+A+2" & Environment.NewLine & _
                                "Ctrl+A+5" & Environment.NewLine & _
                                "Ctrl+Alt+B+M+7+2" & Environment.NewLine
        ' Suffixes combine in listing order, as in "Ctrl+Alt+B+M+7+2" beside "{Bbm7add2}": Alt+B
        ' gives Bb, M gives m, 7 gives 7 and 2 gives add2.
        Me.lblResult.Text = "{A}" & Environment.NewLine & _
                            "{B}" & Environment.NewLine & _
                            "{C}" & Environment.NewLine & _
                            "{D}" & Environment.NewLine & _
                            "{E}" & Environment.NewLine & _
                            "{F}" & Environment.NewLine & _
                            "{G}" & Environment.NewLine & _
                            "{A#}" & Environment.NewLine & _
                            "{C#}" & Environment.NewLine & _
                            "{D#}" & Environment.NewLine & _
                            "{F#}" & Environment.NewLine & _
                            "{G#}" & Environment.NewLine & _
                            "{Ab}" & Environment.NewLine & _
                            "{Bb}" & Environment.NewLine & _
                            "{Db}" & Environment.NewLine & _
                            "{Eb}" & Environment.NewLine & _
                            "{Gb}" & Environment.NewLine & _
                            "{A6}" & Environment.NewLine & _
                            "{A7}" & Environment.NewLine & _
                            "{Am}" & Environment.NewLine & _
                            "{Am7}" & Environment.NewLine & _
                            "{Asus4}" & Environment.NewLine & _
                            "{Aadd2}" & Environment.NewLine & _
                            "{Aadd5}" & Environment.NewLine & _
                            "{Bbm7add2}" & Environment.NewLine
        ' There are five bass-note rows; a trailing key names the bass after a slash, as in
        ' "Ctrl+G+D" beside "{G/D}" and "Ctrl+D+Shift+F" beside "{D/F#}".
        Me.lblBaseKey.Text = "Ctrl+A+M+C" & Environment.NewLine & _
                            "Ctrl+G+D" & Environment.NewLine & _
                            "Ctrl+D+Shift+F" & Environment.NewLine & _
                            "Ctrl+Alt+B+Shift+F" & Environment.NewLine & _
                            "Ctrl+A+7+4+Shift+F" & Environment.NewLine
        ' Keep these five lines in the same order as lblBaseKey so each result stays level with
        ' its keys.
        Me.lblBaseResult.Text = "{Am/C}" & Environment.NewLine & _
                                "{G/D}" & Environment.NewLine & _
                                "{D/F#}" & Environment.NewLine & _
                                "{Bb/F#}" & Environment.NewLine & _
                                "{A7sus4/F#}" & Environment.NewLine
    End Sub

End Class
