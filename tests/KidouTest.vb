Imports System.IO
Imports Xunit

''' <summary>The start, the exit and the folders kept in Simplesanshin.ini.</summary>
Public Class KidouTest
    <Fact>
    Public Sub Start_OpensMidiSetsToneAndGreets()
        Dim f As Form1 = Kidou()
        Try
            Dim rec As String() = MidiLog()
            ' Startup opens the port and sends program 0x6A, the same value that Kidou resets
            ' neiro to.
            Assert.Contains("midiOutOpen", rec)
            Assert.Contains("midiOutShortMsg 006AC0", rec)
            Assert.Contains("めんそーれ！！", LogText(f))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Exit_ClosesMidiAndWritesTheIniBack()
        Dim f As Form1 = Kidou("FOO=1" & vbLf & "KNKNS_FILEDIR=old" & vbLf & "BAR=2" & vbLf)
        MidiLogClear()
        Click(f, "btnEnd")
        ' Exiting first silences note 0x3C, then resets and closes the port.
        Assert.Equal({"midiOutShortMsg 003C90", "midiOutReset", "midiOutClose"}, MidiLog().Take(3))
        ' Existing ini lines keep their order and values, unknown keys included. A missing
        ' MIDI_FILEDIR is appended with the KNKNS_FILEDIR value.
        Assert.Equal({"FOO=1", "KNKNS_FILEDIR=old", "BAR=2", "MIDI_FILEDIR=old"}, File.ReadAllLines(Path.Combine(Folder, INIFILE_NM)))
        ' With no ini, closing the window writes one with both keys set to Documents.
        f = Kidou()
        f.Close()
        Dim docs As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Assert.Equal({"KNKNS_FILEDIR=" & docs, "MIDI_FILEDIR=" & docs}, File.ReadAllLines(Path.Combine(Folder, INIFILE_NM)))
    End Sub

    <Fact>
    Public Sub Folders_WalkUpToOneThatExistsElseDocuments()
        Dim f As Form1 = Kidou("KNKNS_FILEDIR=x\y\z" & vbLf & "MIDI_FILEDIR=nowhere\at\all" & vbLf)
        Directory.CreateDirectory(Path.Combine(Folder, "x"))
        ' Opening each dialog, cancelled here, walks the stored folder up to its nearest existing
        ' parent (x for x\y\z). When none exists it falls back to Documents, and exit writes these
        ' results.
        Kotae(f, Sub() Click(f, "btnLoad"))
        Kii(f, Keys.F12 Or Keys.Alt)
        Score(f).Text = "合,"
        Kotae(f, Sub() Click(f, "btnMdGen"))
        Click(f, "btnEnd")
        Dim docs As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Assert.Equal({"KNKNS_FILEDIR=x", "MIDI_FILEDIR=" & docs}, File.ReadAllLines(Path.Combine(Folder, INIFILE_NM)))
    End Sub
End Class
