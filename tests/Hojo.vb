Imports System.IO
Imports System.Reflection

''' <summary>
''' Test helpers: a fresh Form1 in a folder of its own, the MIDI stand-in's record, controls by
''' name, and answers to the dialogs and message boxes that Mono shows as forms.
''' </summary>
Module Hojo
    Public Folder As String
    Public MidiLogFile As String

    Public Function Kidou(Optional ByVal ini As String = Nothing) As Form1
        Folder = Path.Combine(Path.GetTempPath(), "sanshin-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        If ini IsNot Nothing Then File.WriteAllText(Path.Combine(Folder, INIFILE_NM), ini)
        MidiLogFile = Path.Combine(Folder, "midi.log")
        Environment.SetEnvironmentVariable("MIDI_OUT_LOG", MidiLogFile)
        ' A new process starts with these values; the tests share one process.
        Init_Flg = 0 : cyosi = 0 : base_key = 0 : KyoJyak = 0 : T_Intv = 600 : neiro = &H6A
        OtoKesi_Nasi = 0 : Cyudan_Flg = 0 : Krkes_Flg = 0 : DNote_Idx = 0 : BNote_Idx = 0
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function MidiLog() As String()
        If Not File.Exists(MidiLogFile) Then Return New String() {}
        Return File.ReadAllLines(MidiLogFile)
    End Function

    Public Sub MidiLogClear()
        File.Delete(MidiLogFile)
    End Sub

    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Matsu(ByVal ms As Integer)
        Dim owari As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do While DateTime.Now < owari
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub
End Module
