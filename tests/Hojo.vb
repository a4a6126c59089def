Imports System.IO
Imports System.Reflection

''' <summary>
''' Test helpers: a fresh Form1 in a folder of its own, the MIDI stand-in's record, controls by
''' name, keys and trackbar moves as a user makes them, and answers to the file dialogs and
''' message boxes that Mono shows as forms.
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
        OtoKesi_Nasi = 0 : Cyudan_Flg = 0 : Krkes_Flg = 0 : DNote_Idx = 0 : BNote_Idx = 0 : onkai = 0
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function MidiLog() As String()
        If Not File.Exists(MidiLogFile) Then Return New String() {}
        Return File.ReadAllLines(MidiLogFile)
    End Function

    ''' <summary>The note-on messages (velocity above 0) in the record, in order.</summary>
    Public Function NoteOn() As String()
        Return Array.FindAll(MidiLog(), Function(s) s Like "midiOutShortMsg ????90" AndAlso Not s.StartsWith("midiOutShortMsg 00"))
    End Function

    Public Sub MidiLogClear()
        File.Delete(MidiLogFile)
    End Sub

    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Public Function Score(ByVal f As Form) As RichTextBox
        Return Ctl(Of RichTextBox)(f, "rtxtKnkns")
    End Function

    Public Function LogText(ByVal f As Form) As String
        Return Ctl(Of RichTextBox)(f, "rtxLog").Text
    End Function

    Public Sub Click(ByVal f As Form, ByVal ParamArray names() As String)
        For Each n As String In names
            Ctl(Of Button)(f, n).PerformClick()
        Next
    End Sub

    ''' <summary>A key pressed on the form, through its own OnKeyDown.</summary>
    Public Sub Kii(ByVal f As Form, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {New KeyEventArgs(k)})
    End Sub

    ''' <summary>A trackbar moved by the user: the new value, then its Scroll event.</summary>
    Public Sub Idou(ByVal f As Form, ByVal name As String, ByVal value As Integer)
        Dim t As TrackBar = Ctl(Of TrackBar)(f, name)
        t.Value = value
        GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(t, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs the action and answers each dialog or message box it opens: a file dialog gets the
    ''' next of the names (Cancel when none is left), a message box its OK. Returns the messages.
    ''' </summary>
    Public Function Kotae(ByVal f As Form, ByVal act As Action, ByVal ParamArray names() As String) As List(Of String)
        Dim msgs As New List(Of String)
        Dim done As New HashSet(Of Form)
        Dim nameIdx As Integer = 0
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick,
            Sub()
                For Each o As Form In Application.OpenForms
                    If o Is f OrElse done.Contains(o) Then Continue For
                    done.Add(o)
                    Dim text As FieldInfo = o.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    Dim buttons As New List(Of Button)
                    For Each c As Control In o.Controls
                        If TypeOf c Is Button Then buttons.Add(CType(c, Button))
                        If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown AndAlso nameIdx < names.Length Then c.Text = names(nameIdx)
                    Next
                    If text IsNot Nothing Then
                        msgs.Add(CStr(text.GetValue(o)))
                        buttons(0).PerformClick()
                    ElseIf nameIdx < names.Length Then
                        nameIdx += 1
                        buttons.Find(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                    Else
                        buttons.Find(Function(b) b.Text = "Cancel").PerformClick()
                    End If
                    Exit For
                Next
            End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return msgs
    End Function

    ''' <summary>Lets the form's timer run until the condition holds, or the time is up.</summary>
    Public Function Matsu(ByVal kekka As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim owari As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do While DateTime.Now < owari
            Application.DoEvents()
            If kekka() Then Return True
            Threading.Thread.Sleep(5)
        Loop
        Return False
    End Function
End Module
