Imports Xunit

Public Class KidouTest
    <Fact>
    Public Sub Start_OpensMidiSetsToneAndGreets()
        Dim f As Form1 = Kidou()
        Try
            Dim rec As String() = MidiLog()
            Assert.Contains("midiOutOpen", rec)
            Assert.Contains("midiOutShortMsg 006AC0", rec)
            Assert.Contains("めんそーれ！！", Ctl(Of RichTextBox)(f, "rtxLog").Text)
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
