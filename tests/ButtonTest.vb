Imports Xunit

''' <summary>The note buttons, the half/one beat toggle, tuning, key, strength, tone, clear and undo.</summary>
Public Class ButtonTest
    <Fact>
    Public Sub NoteButtons_PlayNoteAndWriteItsName()
        Dim f As Form1 = Kidou()
        Try
            MidiLogClear()
            ' Each sounding button sends a note-on with velocity 0x64 (100), then the same note at
            ' velocity 0. The message is packed with the status 0x90 in the low byte, then the
            ' note, then the velocity. 合 is 0x3C (60), 四 is 0x41 (65) and 工 is 0x48 (72). ○ sends
            ' nothing, so four clicks give six messages.
            Click(f, "btnAi", "btnSi", "btnKou", "btnNasi")
            Assert.Equal({"midiOutShortMsg 643C90", "midiOutShortMsg 003C90", "midiOutShortMsg 644190", "midiOutShortMsg 004190",
                          "midiOutShortMsg 644890", "midiOutShortMsg 004890"}, MidiLog())
            ' Each of the four clicks appended its name followed by ",", the one-beat separator.
            Assert.Equal("合,四,工,○,", Score(f).Text)
            ' The name goes in at the caret, and its comma is selected.
            Score(f).Select(0, 0)
            Click(f, "btnOtu")
            Assert.Equal("乙,合,四,工,○,", Score(f).Text)
            Assert.Equal(1, Score(f).SelectionStart)
            Assert.Equal(1, Score(f).SelectionLength)
            ' With the comma after 乙 selected, the next name goes in after that comma, at index 2,
            ' and does not replace it.
            Click(f, "btnNasi")
            Assert.Equal("乙,○,合,四,工,○,", Score(f).Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ItvChng_TogglesTheSelectedSeparator()
        Dim f As Form1 = Kidou()
        Try
            ' After 合 is written, its comma is the selection, so the toggle turns it into ":"; a
            ' second click turns it back.
            Click(f, "btnAi", "btnItvChng")
            Assert.Equal("合:", Score(f).Text)
            Click(f, "btnItvChng")
            Assert.Equal("合,", Score(f).Text)
            ' When the name is selected instead of a separator, the toggle changes nothing and its
            ' button is disabled.
            Score(f).Select(0, 1)
            Click(f, "btnItvChng")
            Assert.Equal("合,", Score(f).Text)
            Assert.False(Ctl(Of Button)(f, "btnItvChng").Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Tuning_ShiftsItsStringAndBlanksMissingPositions()
        Dim f As Form1 = Kidou()
        Try
            ' In 二揚 the 尺 caption is blanked but keeps its (&L) access key.
            Ctl(Of RadioButton)(f, "rdoNi").Checked = True
            Assert.Contains("二揚に変更しました。", LogText(f))
            Assert.Equal("　　(&L)", Ctl(Of Button)(f, "btnSyaku").Text)
            MidiLogClear()
            ' Tuning shifts one string's notes. In 二揚, 四 rises from 0x41 to 0x43 while 合 and 工
            ' stay. In 三下げ, 工 drops from 0x48 to 0x46. In 一揚, 合 rises to 0x3F and 乙 is blanked.
            ' 本調子 puts 合 back at 0x3C.
            Click(f, "btnSi", "btnAi", "btnKou")
            Ctl(Of RadioButton)(f, "rdoSan").Checked = True
            Click(f, "btnSi", "btnKou")
            Ctl(Of RadioButton)(f, "rdoIchi").Checked = True
            Assert.Equal("　　(&B)", Ctl(Of Button)(f, "btnOtu").Text)
            Click(f, "btnAi")
            Ctl(Of RadioButton)(f, "rdoHn").Checked = True
            Assert.Equal("尺(&L)", Ctl(Of Button)(f, "btnSyaku").Text)
            Click(f, "btnAi")
            Assert.Equal({"midiOutShortMsg 644390", "midiOutShortMsg 643C90", "midiOutShortMsg 644890",
                          "midiOutShortMsg 644190", "midiOutShortMsg 644690", "midiOutShortMsg 643F90", "midiOutShortMsg 643C90"}, NoteOn())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub KeyAndStrength_ShiftNoteAndVelocity()
        Dim f As Form1 = Kidou()
        Try
            MidiLogClear()
            ' Key 5 lifts 合 from 0x3C to 0x3E and key 1 drops it to 0x3A, one semitone per step
            ' from the default 3. Strength 5 gives velocity 0x7C (124) and strength 1 gives 0x4C
            ' (76).
            Idou(f, "trcbKey", 5)
            Idou(f, "trcbKyJyk", 5)
            Click(f, "btnAi")
            Idou(f, "trcbKey", 1)
            Idou(f, "trcbKyJyk", 1)
            Click(f, "btnAi")
            Assert.Equal({"midiOutShortMsg 7C3E90", "midiOutShortMsg 003E90", "midiOutShortMsg 4C3A90", "midiOutShortMsg 003A90"}, MidiLog())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Tone_RadioButtonsAndNumberSendTheirProgram()
        Dim f As Form1 = Kidou()
        Try
            Dim names() As String = {"rdoP2", "rdoP1", "rdoP4", "rdoP3", "rdoP5", "rdoP6", "rdoKoe", "rdoPiano"}
            Dim programs() As String = {"0060C0", "006AC0", "002DC0", "006AC0", "0063C0", "0069C0", "0034C0", "0000C0"}
            For i As Integer = 0 To names.Length - 1
                MidiLogClear()
                Ctl(Of RadioButton)(f, names(i)).Checked = True
                ' A tone change silences note 0x3C, then resets, closes and reopens the port. It
                ' then sends a program change (status 0xC0), for example 0x60 for rdoP2. rdoP1 and
                ' rdoP3 share 0x6A.
                Assert.Equal({"midiOutShortMsg 003C90", "midiOutReset", "midiOutClose", "midiOutOpen", "midiOutShortMsg " & programs(i)}, MidiLog())
            Next
            ' Nothing in the program shows these two; the test does.
            Ctl(Of TextBox)(f, "txtNeiro").Visible = True
            Ctl(Of Button)(f, "btnNeiro").Visible = True
            Ctl(Of TextBox)(f, "txtNeiro").Text = "127"
            MidiLogClear()
            Click(f, "btnNeiro")
            ' A typed 127 goes out directly as program 0x7F.
            Assert.Equal("midiOutShortMsg 007FC0", MidiLog().Last())
            ' Values outside 0 to 127 raise a message box quoting the input and send no program
            ' change.
            For Each bad As String In {"128", "-1"}
                Ctl(Of TextBox)(f, "txtNeiro").Text = bad
                MidiLogClear()
                Dim msgs = Kotae(f, Sub() Click(f, "btnNeiro"))
                Assert.Equal({"０～１２７まで数値を入力して下さい。入力値[" & bad & "]"}, msgs)
                Assert.DoesNotContain(MidiLog(), Function(s) s.EndsWith("C0"))
            Next
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClearAndUndo()
        Dim f As Form1 = Kidou()
        Try
            Click(f, "btnAi", "btnSi")
            ' Undo removes the last name together with its comma.
            Click(f, "btnUndo")
            Assert.Equal("合,", Score(f).Text)
            Click(f, "btnClr")
            Assert.Equal("", Score(f).Text)
            ' Undo after a clear restores the cleared score and then leaves the button disabled.
            Click(f, "btnUndo")
            Assert.Equal("合,", Score(f).Text)
            Assert.False(Ctl(Of Button)(f, "btnUndo").Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
