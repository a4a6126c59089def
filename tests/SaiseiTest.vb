Imports Xunit

''' <summary>Playing the score on the timer: normalising, pause and resume, stop, repeat.</summary>
Public Class SaiseiTest
    <Fact>
    Public Sub Play_NormalisesThenPlaysEachEntryToTheEnd()
        Dim f As Form1 = Kidou()
        Try
            Idou(f, "trcbTemp", 9)
            Score(f).Text = "合＃，　：中ｂ．," & vbLf & vbLf & "尺"
            MidiLogClear()
            ' Play rewrites the score first and opens no message box. 合＃ becomes 乙♭, ｂ becomes ♭,
            ' and full-width punctuation becomes its ASCII form. Each line break becomes ",", and
            ' each separator with no name before it gets ○.
            Assert.Empty(Kotae(f, Sub() Click(f, "btnPlay")))
            Assert.Equal("乙♭,○:中♭.○,○,○,尺", Score(f).Text)
            Assert.Contains("工工四を正規表現に置き換えました。", LogText(f))
            Assert.True(Matsu(Function() LogText(f).Contains("演奏を終了しました。"), 5000))
            ' Only the sounding names give note-ons: 乙♭ at 0x3D, 中♭ at 0x44 and 尺 at 0x47. The ○
            ' entries send none.
            Assert.Equal({"midiOutShortMsg 643D90", "midiOutShortMsg 644490", "midiOutShortMsg 644790"}, NoteOn())
            Assert.True(Ctl(Of Button)(f, "btnPlay").Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PauseResumeStopAndRepeat()
        Dim f As Form1 = Kidou()
        Try
            Idou(f, "trcbTemp", 9)
            Score(f).Text = "合,四,工,"
            MidiLogClear()
            ' F1 plays and F2 pauses. F1 again resumes after the last played entry, not from the
            ' start, so 合 is heard only once.
            Kii(f, Keys.F1)
            Assert.True(Matsu(Function() NoteOn().Length > 0, 5000))
            Kii(f, Keys.F2)
            Assert.Contains("演奏を一時停止しました。", LogText(f))
            Matsu(Function() False, 700)
            Assert.Equal({"midiOutShortMsg 643C90"}, NoteOn())
            Kii(f, Keys.F1)
            Assert.True(Matsu(Function() LogText(f).Contains("演奏を終了しました。"), 5000))
            Assert.Equal({"midiOutShortMsg 643C90", "midiOutShortMsg 644190", "midiOutShortMsg 644890"}, NoteOn())
            ' Repeat starts over after the end, until F3 stops it.
            Ctl(Of CheckBox)(f, "cbxRenzoku").Checked = True
            MidiLogClear()
            Kii(f, Keys.F1)
            ' With repeat on, playback wraps back to 合 after 工. F3 stops it, and no further note
            ' follows within 700 ms.
            Assert.True(Matsu(Function() NoteOn().Length >= 4, 8000))
            Kii(f, Keys.F3)
            Assert.Contains("演奏を停止しました。", LogText(f))
            Dim played As Integer = NoteOn().Length
            Matsu(Function() False, 700)
            Assert.Equal(played, NoteOn().Length)
            Assert.Equal({"midiOutShortMsg 643C90", "midiOutShortMsg 644190", "midiOutShortMsg 644890", "midiOutShortMsg 643C90"}, NoteOn().Take(4))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Play_UnknownNameIsReportedAtItsPlace()
        Dim f As Form1 = Kidou()
        Try
            Score(f).Text = "合,乙,X,"
            MidiLogClear()
            Assert.Equal({"識別できない工工四の文字が存在します。"}, Kotae(f, Sub() Click(f, "btnPlay")))
            ' The caret is placed at the unknown name, index 4, and the log gives its 1-based
            ' entry number. Nothing is played, not even the 合 and 乙 before it.
            Assert.Equal(4, Score(f).SelectionStart)
            Assert.Contains("3個目の「X」は識別できない工工四の文字です。", LogText(f))
            Matsu(Function() False, 300)
            Assert.Empty(NoteOn())
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
