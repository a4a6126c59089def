Imports System.IO
Imports Xunit

''' <summary>Loading and saving a score, and the MIDI file export.</summary>
Public Class FileTest
    <Fact>
    Public Sub Load_SetsTuningKeyAndScore()
        Dim f As Form1 = Kidou()
        Try
            Dim p As String = Path.Combine(Folder, "a.txt")
            ' The file mixes "//" comment lines, setting lines and score lines. The full-width ＝
            ' is read like "=", and the score lines are joined with nothing added between them.
            File.WriteAllLines(p, {"// comment", "調子＝二揚", "キー=+0.5", "合,乙,", "調子=三下げ", "キー=-1", "中:"})
            Kotae(f, Sub() Click(f, "btnLoad"), p)
            Assert.Equal("合,乙,中:", Score(f).Text)
            ' Only the first tuning and key lines take effect. The later 三下げ and -1 are neither
            ' applied nor copied into the score. +0.5 becomes trackbar value 4, one step above the
            ' default 3.
            Assert.True(Ctl(Of RadioButton)(f, "rdoNi").Checked)
            Assert.Equal(4, Ctl(Of TrackBar)(f, "trcbKey").Value)
            Assert.Contains("工工四データを読み込みました。", LogText(f))
            MidiLogClear()
            ' With 二揚 and key +0.5, 合 sounds at 0x3D and 四 at 0x44, each one semitone above its
            ' unshifted 二揚 note.
            Click(f, "btnAi", "btnSi")
            Assert.Equal({"midiOutShortMsg 643D90", "midiOutShortMsg 644490"}, NoteOn())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Load_UnknownTuningAndKeyFallBack_NoScoreIsLogged()
        Dim f As Form1 = Kidou()
        Try
            Ctl(Of RadioButton)(f, "rdoSan").Checked = True
            Idou(f, "trcbKey", 5)
            Dim p As String = Path.Combine(Folder, "b.txt")
            File.WriteAllLines(p, {"調子=四揚", "キー=+2", "// only a comment"})
            ' An unsupported tuning falls back to 本調子 and an unsupported key to trackbar value 3.
            ' These replace the 三下げ and 5 set just before. A file with no score lines is reported
            ' in the log.
            Kotae(f, Sub() Click(f, "btnLoad"), p)
            Assert.Contains("調子[四揚]はサポートしていません。本調子を設定しました", LogText(f))
            Assert.Contains("キー[+2]はサポートしていません。", LogText(f))
            Assert.Contains("工工四データがありません。", LogText(f))
            Assert.True(Ctl(Of RadioButton)(f, "rdoHn").Checked)
            Assert.Equal(3, Ctl(Of TrackBar)(f, "trcbKey").Value)
            MidiLogClear()
            ' 工 at 0x48 shows that no tuning or key shift remains.
            Click(f, "btnKou")
            Assert.Equal({"midiOutShortMsg 644890"}, NoteOn())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Save_WritesWhatLoadReadsBack()
        Dim f As Form1 = Kidou()
        Try
            ' Saving an empty score shows a message and writes no file under the offered name.
            Assert.Equal({"工工四がありません。"}, Kotae(f, Sub() Click(f, "btnSave"), Path.Combine(Folder, "none.txt")))
            Assert.False(File.Exists(Path.Combine(Folder, "none.txt")))
            Ctl(Of RadioButton)(f, "rdoSan").Checked = True
            Idou(f, "trcbKey", 2)
            ' A line break in the score is a beat, so it is saved as ",".
            Score(f).Text = "合" & vbLf & "乙:"
            Dim p As String = Path.Combine(Folder, "c.txt")
            Kotae(f, Sub() Click(f, "btnSave"), p)
            ' The file holds the tuning, then the key (trackbar 2 written as -0.5, half a unit per
            ' step away from 3), then the score on one line.
            Assert.Equal({"調子=三下げ", "キー=-0.5", "合,乙:"}, File.ReadAllLines(p))
            Ctl(Of RadioButton)(f, "rdoHn").Checked = True
            Idou(f, "trcbKey", 3)
            Click(f, "btnClr")
            ' After tuning, key and score are reset, loading brings all three back.
            Kotae(f, Sub() Click(f, "btnLoad"), p)
            Assert.Equal("合,乙:", Score(f).Text)
            Assert.True(Ctl(Of RadioButton)(f, "rdoSan").Checked)
            Assert.Equal(2, Ctl(Of TrackBar)(f, "trcbKey").Value)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MidiExport_WritesTheStandardMidiFile()
        Dim f As Form1 = Kidou()
        Try
            Assert.False(Ctl(Of Button)(f, "btnMdGen").Visible)
            ' Alt+F12 shows the otherwise hidden export button.
            Kii(f, Keys.F12 Or Keys.Alt)
            Assert.True(Ctl(Of Button)(f, "btnMdGen").Visible)
            Idou(f, "trcbTemp", 1)
            Score(f).Text = "合,乙:中.○,"
            Dim p As String = Path.Combine(Folder, "d.mid")
            ' A message box reports the written file name, and the file is then compared byte for
            ' byte.
            Dim msgs = Kotae(f, Sub() Click(f, "btnMdGen"), p)
            Assert.Equal("Ｍｉｄｉファイルに変換出力しました。" & vbCrLf & "ファイル名=" & p, msgs.Single())
            Dim expected() As Byte = {
                &H4D, &H54, &H68, &H64, 0, 0, 0, 6, 0, 0, 0, 1, 0, &H20,
                &H4D, &H54, &H72, &H6B, 0, 0, 0, 54,
                0, &HFF, &H51, 3, &HE, &H9, &HC0,
                0, &HC0, &H6A,
                0, &H90, &H3C, &H64, 4, &H80, &H3C, &H64,
                28, &H90, &H3E, &H64, 4, &H80, &H3E, &H64,
                12, &H90, &H45, &H64, 4, &H80, &H45, &H64,
                4, &H90, 0, 0, 4, &H80, 0, 0,
                28, &H90, 0, 0, 32, &H80, 0, 0,
                0, &HFF, &H2F, 0}
            Assert.Equal(expected, File.ReadAllBytes(p))
            ' Piano keeps each note on for its whole step.
            Ctl(Of RadioButton)(f, "rdoPiano").Checked = True
            Score(f).Text = "合:"
            p = Path.Combine(Folder, "piano.mid")
            Kotae(f, Sub() Click(f, "btnMdGen"), p)
            ' Skip(18) leaves out the 14-byte header chunk and 4-byte track tag of the standard
            ' MIDI file layout, so the comparison starts at the track length.
            Assert.Equal(New Byte() {0, 0, 0, 30, 0, &HFF, &H51, 3, &HE, &H9, &HC0, 0, &HC0, 0,
                                     0, &H90, &H3C, &H64, 16, &H80, &H3C, &H64, 0, &H90, 0, 0, 16, &H80, 0, 0,
                                     0, &HFF, &H2F, 0}, File.ReadAllBytes(p).Skip(18))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MidiExport_UnknownNameWritesNoFile()
        Dim f As Form1 = Kidou()
        Try
            Kii(f, Keys.F12 Or Keys.Alt)
            Score(f).Text = "合,X,"
            Dim p As String = Path.Combine(Folder, "e.mid")
            ' An unrecognised name stops the export with a message box and logs its 1-based entry
            ' number (X is the 2nd). No file is created.
            Assert.Equal({"識別できない工工四の文字が存在します。"}, Kotae(f, Sub() Click(f, "btnMdGen"), p))
            Assert.Contains("2個目の「X」は識別できない工工四の文字です。", LogText(f))
            Assert.False(File.Exists(p))
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
