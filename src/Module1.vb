''' <summary>
''' Keeps the application's shared state and helpers: Windows multimedia MIDI output calls,
''' settings-file handling, directory fallback and integer-to-byte packing. IniInfoGet must run
''' first, because it sets IniFNM and fills iDataList, which iniDataWrite later writes back with the
''' current directory values. midi_open fills the shared hMidiOut handle that every send, reset and
''' close uses. midi_play records the sounded note in onkai, so midi_stop and midi_close silence
''' that same note. Playback reads the shared fields base_key, KyoJyak, T_Intv and OtoKesi_Nasi, and
''' IntToByte splits integers into fixed big-endian or variable-length byte groups.
''' </summary>
Module Module1
    'アプリケーション共通


    'API
    Public Declare Function midiOutGetNumDevs Lib "winmm.dll" () As Integer
    Public Declare Function midiOutOpen Lib "winmm.dll" (ByRef lphMidiOut As Integer, ByVal uDeviceID As Integer, ByVal dwCallback As Integer, ByVal dwInstance As Integer, ByVal dwFlags As Integer) As Integer
    Public Declare Function midiOutShortMsg Lib "winmm.dll" (ByVal hMidiOut As Integer, ByVal dwMsg As Integer) As Integer
    Public Declare Function midiOutReset Lib "winmm.dll" (ByVal hMidiOut As Integer) As Integer
    Public Declare Function midiOutClose Lib "winmm.dll" (ByVal hMidiOut As Integer) As Integer
    ''' <summary>
    ''' The wrappers below compare winmm return codes against this zero success value and hand the
    ''' code back for callers to test.
    ''' </summary>
    Public Const MMSYSERR_NOERROR As Integer = 0

    Public MidiDev_Cnt As Integer
    ''' <summary>
    ''' Output device handle that midiOutOpen writes through ByRef in midi_open; it is then passed
    ''' to every later send, reset and close.
    ''' </summary>
    Public hMidiOut As Integer
    ''' <summary>
    ''' Note number of the last note-on sent by midi_play; midi_stop builds its silencing message
    ''' from it, so it must not change between the two calls.
    ''' </summary>
    Public onkai As Integer


    'Form1
    Public Const VER_REV As String = "05.004.00"
    Public Const CPYRGHT As String = "Copyright(C) 2008 Example Works"
    Public Const INIFILE_NM As String = "Simplesanshin.ini"
    Public Const T_Intv_Base As Integer = 600
    Public Const SLEEP_TIME_G As Integer = 5
    Public Const GEN_SINDO_Y As Integer = 2

    Public Const OTU_1 As String = "乙(&B)"
    Public Const OTU_2 As String = "　　(&B)"
    Public Const ROU_1 As String = "老(&M)"
    Public Const ROU_2 As String = "　　(&M)"
    Public Const GEROU_1 As String = "下老(&,)"
    Public Const GEROU_2 As String = "　　(&,)"
    Public Const GEROUS_1 As String = "下老(&.)"
    Public Const GEROUS_2 As String = "　　(&.)"
    Public Const CYUUF_1 As String = "中(&J)"
    Public Const CYUUF_2 As String = "　　(&J)"
    Public Const CYUU_1 As String = "中(&K)"
    Public Const CYUU_2 As String = "　　(&K)"
    Public Const SYAKU_1 As String = "尺(&L)"
    Public Const SYAKU_2 As String = "　　(&L)"
    Public Const SYAKUS_1 As String = "尺(&;)"
    Public Const SYAKUS_2 As String = "　　(&;)"
    Public Const ROKUF_1 As String = "六(&U)"
    Public Const ROKUF_2 As String = "　　(&U)"
    Public Const ROKU_1 As String = "六(&I)"
    Public Const ROKU_2 As String = "　　(&I)"
    Public Const SITI_1 As String = "七(&O)"
    Public Const SITI_2 As String = "　　(&O)"
    Public Const SITIS_1 As String = "七(&P)"
    Public Const SITIS_2 As String = "　　(&P)"
    Public Const ICNG_HAN As String = "半拍(&A)"
    Public Const ICNG_ICH As String = "一拍(&A)"

    ''' <summary>
    ''' Full ini path that IniInfoGet builds from the executable's folder; iniDataWrite writes back
    ''' to this same path.
    ''' </summary>
    Public IniFNM As String = ""
    Public initDir As String = ""
    Public KNKNS_FILEDIR As String = ""
    Public MIDI_FILEDIR As String = ""

    ''' <summary>
    ''' Raw ini lines kept in file order, so iniDataWrite can reproduce them unchanged apart from
    ''' the two directory keys.
    ''' </summary>
    Public iDataList As New ArrayList
    '''''KNKNS MENU ITEM CLASS
    Public KNKNS_TBL() As String = {"合", "乙♭", "乙", "老♭", "老", "下老", "下老♯", "四", "上♭", "上", "中♭", "中", "尺♭", "尺", "工", "五♭", "五", "六♭", "六", "七", "七♯", "八", "○"}
    ''' <summary>
    ''' The KNKNS_* arrays are parallel, and one index selects a symbol, its button number, its
    ''' KNKNS_OTO offset and its KNKNS_GEN value; KNKNS_TBLCNT must equal their length of 23.
    ''' </summary>
    Public KNKNS_BTNNO() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22}
    ''' <summary>
    ''' Offsets are not unique: indices 5 and 7 both give 5, and indices 6 and 8 both give 6. The
    ''' last entry uses 99, with KNKNS_GEN 0, unlike every other entry.
    ''' </summary>
    Public KNKNS_OTO() As Integer = {0, 1, 2, 3, 4, 5, 6, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 99}
    Public KNKNS_GEN() As Integer = {1, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 3, 3, 3, 0}
    Public KNKNS_TBLCNT As Integer = 23
    Public EnsoTbl As New ArrayList
    Public neiro As Integer = &H6A
    Public base_key As Integer = 0
    Public cyosi As Integer = 0
    Public u_jiru As Integer = 0
    Public n_jiru As Integer = 0
    Public m_jiru As Integer = 0
    Public U_LocationY As Integer = 0
    Public N_LocationY As Integer = 0
    Public M_LocationY As Integer = 0
    Public Krkes_Flg As Integer = 0
    Public Cyudan_Flg As Integer = 0
    Public OtoKesi_Nasi As Integer = 0
    Public SpTime As Integer = 0
    Public EnsoTbl_Cnt As Integer = 0
    ''' <summary>
    ''' Starts at T_Intv_Base; midi_play derives its note length from it, which gives 65 ms at the
    ''' default of 600.
    ''' </summary>
    Public T_Intv As Integer = T_Intv_Base
    Public Timer_Cancel As Boolean

    Public Stop_Flg As Integer = 0
    Public KyoJyak As Integer = 0
    Public Save_KnknsText As String = ""
    Public Save_KnknsSelectionStart As Integer = 0
    Public Save_KnknsSelectionLength As Integer = 0

    '抵音ラベル関連
    Public lblNoteTbl(12) As Label
    ''' <summary>
    ''' Highest valid index, not a count: lblNoteTbl(12) declares 13 slots, numbered 0 to 12.
    ''' </summary>
    Public lblNoteMax As Integer = 12
    Public DNote_Idx As Integer = 0
    Public DNote_Base As Integer = 0
    Public BNote_Color_Base As Color
    Public btnNoteTbl(23) As Button
    ''' <summary>
    ''' Highest index again: btnNoteTbl(23) has 24 slots.
    ''' </summary>
    Public btnNoteMax As Integer = 23
    Public BNote_Idx As Integer = 0


    '''''MIDI FILE SAVE
    Public MIDI_BUNKAINO As Byte = &H20
    Public MIDI_Hed() As Byte = {&H4D, &H54, &H68, &H64, &H0, &H0, &H0, &H6, &H0, &H0, &H0, &H1, &H0, &H20}
    Public MIDI_Trk_Len() As Byte = {&H4D, &H54, &H72, &H6B, &H0, &H0, &H0, &H0}
    Public MIDI_Trk_Ttl1() As Byte = {&H0, &HFF, &H3, &H0}
    Public MIDI_Trk_Ttl2() As Byte
    Public MIDI_Trk_Tmpo() As Byte = {&H0, &HFF, &H51, &H0, &H0, &H0, &H0}
    Public MIDI_Trk_PCng() As Byte = {&H0, &HC0, &H0}
    Public MIDI_Trk_Enso() As Byte = {&H0, &H0, &H0, &H0}
    Public MIDI_Trk_End() As Byte = {&H0, &HFF, &H2F, &H0}

    Public Init_Flg As Integer = 0

    '縁構造体定義
    Public Structure stEnso
        Public E_BtnNo As Integer '押されたボタンの番号
        Public E_onkai As Integer '押されたボタンの音
        Public E_Gen As Integer '押されたボタンの弦
        Public E_IntvPtn As Integer
        Public E_StartPos As Integer
        Public E_Len As Integer
    End Structure


    ''' <summary>
    ''' Rebuilds iDataList from the ini file next to the executable and extracts the two directory
    ''' keys; when a key appears more than once, the last value wins. An absent key defaults
    ''' KNKNS_FILEDIR to My Documents, and MIDI_FILEDIR falls back to KNKNS_FILEDIR.
    ''' </summary>
    Public Sub IniInfoGet()
        Dim i As Integer
        Dim w_file As String = ""
        Dim w_textline As String
        Dim nlen As Integer = 0
        Dim w_pos As Integer = 0
        Dim wk_FCls_Flg As Integer = 0
        Try
            initDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) '自分のドキュメントディレクトリ
            KNKNS_FILEDIR = ""
            MIDI_FILEDIR = ""
            iDataList.Clear()

            '自分自身のパス取得
            w_file = System.Reflection.Assembly.GetExecutingAssembly().Location
            nlen = Len(w_file)
            ' Scans backwards for the last backslash, so Mid keeps the folder with its trailing
            ' separator: C:\App\x.exe gives C:\App\ and then C:\App\Simplesanshin.ini.
            For i = nlen To 1 Step -1
                If (Mid(w_file, i, 1) = "\") Then
                    w_pos = i
                    Exit For
                End If
            Next
            IniFNM = Mid(w_file, 1, w_pos) & INIFILE_NM

            FileOpen(1, IniFNM, OpenMode.Input)
            ' Set only after FileOpen succeeds, so Finally closes file number 1 only when it was
            ' actually opened.
            wk_FCls_Flg = 1
            Do Until EOF(1)
                w_textline = LineInput(1)
                iDataList.Add(w_textline)

                'ここで処理する
                If Mid(w_textline, 1, 14) = "KNKNS_FILEDIR=" Then
                    KNKNS_FILEDIR = Mid(w_textline, 15)
                End If
                If Mid(w_textline, 1, 13) = "MIDI_FILEDIR=" Then
                    MIDI_FILEDIR = Mid(w_textline, 14)
                End If
            Loop

            If KNKNS_FILEDIR = "" Then
                KNKNS_FILEDIR = initDir
            End If
            If MIDI_FILEDIR = "" Then
                MIDI_FILEDIR = KNKNS_FILEDIR
            End If

        Catch ex As System.IO.FileNotFoundException
            ' A missing ini file is not reported: the same defaults as for an empty file apply,
            ' and iDataList stays empty.
            KNKNS_FILEDIR = initDir
            MIDI_FILEDIR = KNKNS_FILEDIR
        Catch ex As Exception
            ' Any other failure only shows a message, and the directories keep whatever was read
            ' before the failure.
            MsgBox("アプリケーションエラー" & vbCrLf & "Module1:IniInfoGet " & ex.Message)
        Finally
            If wk_FCls_Flg = 1 Then
                FileClose(1)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the ini file from iDataList, replacing only the first KNKNS_FILEDIR= and
    ''' MIDI_FILEDIR= lines with the current values; later duplicates are written unchanged. A key
    ''' that is never found is appended at the end, so a fresh file gets both lines.
    ''' </summary>
    Public Sub iniDataWrite()
        Dim i As Integer
        Dim w_textline As String
        Dim wk_KdirFlg As Integer = 0
        Dim wk_MdirFlg As Integer = 0
        Dim wk_FCls_Flg As Integer = 0
        Try

            ' Output mode truncates the existing file, so every line that is kept must come from
            ' iDataList.
            FileOpen(3, IniFNM, OpenMode.Output)
            wk_FCls_Flg = 1

            For i = 0 To iDataList.Count - 1
                w_textline = iDataList.Item(i)

                'ここで処理する
                If Mid(w_textline, 1, 14) = "KNKNS_FILEDIR=" And wk_KdirFlg = 0 Then
                    w_textline = "KNKNS_FILEDIR=" & KNKNS_FILEDIR
                    wk_KdirFlg = 1

                ElseIf Mid(w_textline, 1, 13) = "MIDI_FILEDIR=" And wk_MdirFlg = 0 Then
                    w_textline = "MIDI_FILEDIR=" & MIDI_FILEDIR
                    wk_MdirFlg = 1
                End If

                PrintLine(3, w_textline)
            Next i

            If wk_KdirFlg = 0 Then
                w_textline = "KNKNS_FILEDIR=" & KNKNS_FILEDIR
                PrintLine(3, w_textline)
            End If

            If wk_MdirFlg = 0 Then
                w_textline = "MIDI_FILEDIR=" & MIDI_FILEDIR
                PrintLine(3, w_textline)
            End If

        Catch ex As Exception
            MsgBox("アプリケーションエラー" & vbCrLf & "Module1:iniDataWrite " & ex.Message)
        Finally
            If wk_FCls_Flg = 1 Then
                FileClose(3)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the nearest existing ancestor of inDir by cutting one path segment per pass: if
    ''' C:\A\B\C is missing and C:\A exists, it tries C:\A\B and then returns C:\A. If no backslash
    ''' remains, initDir is returned.
    ''' </summary>
    Public Function DirChk(ByVal inDir As String) As String
        Dim i As Integer
        Dim wbuf As String = ""
        Dim retbuf As String = ""
        Dim nlen As Integer = 0
        Dim w_pos As Integer = 0

        wbuf = inDir
        Do
            If System.IO.Directory.Exists(wbuf) Then '存在チェック
                retbuf = wbuf
                Exit Do
            Else
                nlen = Len(wbuf)
                For i = nlen To 1 Step -1
                    If (Mid(wbuf, i, 1) = "\") Then
                        ' i - 1 drops the backslash itself, so the next candidate has no trailing
                        ' separator.
                        w_pos = i - 1
                        Exit For
                    End If
                Next
                ' i ends at 0 when no backslash is found and at 1 for a leading one; in either
                ' case shortening stops.
                If i <= 1 Then
                    Exit Do
                Else
                    wbuf = Mid(wbuf, 1, w_pos)
                End If
            End If
        Loop

        If retbuf = "" Then
            retbuf = initDir
        End If

        Return retbuf
    End Function

    Public Function midi_open() As Integer
        Dim Rc As Integer
        Rc = 0
        'MIDI デバイスのオープン
        Rc = midiOutOpen(hMidiOut, -1, 0, 0, 0)
        If Rc <> MMSYSERR_NOERROR Then
        End If
        Return Rc
    End Function

    Public Sub midi_close()
        Dim Rc As Integer
        Rc = 0

        ' Sends a note-off for onkai before the reset. If the reset fails, the sub returns without
        ' closing the device.
        Rc = midi_stop()
        Rc = midiOutReset(hMidiOut)
        If Rc <> MMSYSERR_NOERROR Then
            Exit Sub
        End If
        Rc = midiOutClose(hMidiOut)
        If Rc <> MMSYSERR_NOERROR Then
        End If
    End Sub

    Public Function NeiroChg(ByVal w_neiro As Integer) As Integer
        Dim Rc As Integer
        Dim work As Integer
        Rc = 0
        ' Program change on channel 1, with status &HC0 in the low byte and the program in the
        ' next byte: w_neiro &H6A gives &H6AC0.
        work = &HC0 + (w_neiro * &H100)
        Rc = midiOutShortMsg(hMidiOut, work)
        If Rc <> MMSYSERR_NOERROR Then
        End If
        Return Rc
    End Function

    Public Function midi_play(ByVal doremi As Integer) As Integer
        Dim Rc As Integer
        Dim work As Integer
        Rc = 0

        ' Stored in the shared onkai so that midi_stop and midi_close silence this same note.
        onkai = doremi + base_key
        ' Packs a note-on for channel 1, low byte first: status &H90, then note &H3C (60) plus
        ' onkai, then velocity &H64 (100) plus KyoJyak. For doremi 2, base_key 0 and KyoJyak 0
        ' this gives &H643E90, note 62 at velocity 100. A field sum above 255 carries into the
        ' next byte.
        work = &H643C90 + (KyoJyak * &H10000) + onkai * &H100


        Rc = midiOutShortMsg(hMidiOut, work)
        If Rc <> MMSYSERR_NOERROR Then
            Return Rc
        End If

        ' A nonzero OtoKesi_Nasi leaves the note sounding until a later midi_stop. Otherwise the
        ' calling thread blocks: T_Intv 600 gives 600/8 - 10 = 65 ms before the note-off.
        If OtoKesi_Nasi = 0 Then
            SpTime = T_Intv / 8 - 10 'MIDIレベルでｵﾌされる場合
            System.Threading.Thread.Sleep(SpTime)

            Rc = midi_stop()

        End If

        Return Rc
    End Function

    Public Function midi_stop() As Integer
        Dim Rc As Integer
        Dim work As Integer
        Rc = 0
        ' Note-on with velocity 0, which MIDI treats as note-off, for note 60 plus the onkai left
        ' by midi_play.
        work = &H3C90 + (onkai * &H100)
        Rc = midiOutShortMsg(hMidiOut, work)
        If Rc <> MMSYSERR_NOERROR Then
        End If
        Return Rc
    End Function

    ''' <summary>
    ''' Splits a non-negative Kazu into up to four digits, least significant first in w_byte, then
    ''' returns them most significant first. FVFlg 0 uses base 256 and always fills four bytes.
    ''' FVFlg 1 uses base 128, sets the top bit on every byte except the last, and gives the
    ''' variable-length form with Byte_Cnt from 1 to 4. Any exception is swallowed, leaving the
    ''' outputs as already set.
    ''' </summary>
    Public Sub IntToByte(ByVal Kazu As Integer, ByVal FVFlg As Integer, ByRef Byte_Cnt As Integer, ByRef Byte01 As Byte, ByRef Byte02 As Byte, ByRef Byte03 As Byte, ByRef Byte04 As Byte)
        'FVFlg=0 右詰め、FVFlg=1 前ｽﾄｯﾌﾟ8bit目0
        Dim w_kuri As Integer
        Dim i As Integer
        Dim w_byte As Byte() = {0, 0, 0, 0}
        Dim w_sisuu As Integer
        Try
            Byte_Cnt = 0
            Byte01 = 0
            Byte02 = 0
            Byte03 = 0
            Byte04 = 0

            If FVFlg = 0 Then
                w_sisuu = &H100
            Else
                w_sisuu = &H80
            End If

            w_kuri = Kazu  '商の初期値
            For i = 0 To 3
                Byte_Cnt = Byte_Cnt + 1

                ' The final digit is found here, and in variable-length mode any digit other than
                ' the first still gets its continuation bit.
                If w_kuri < w_sisuu Then
                    w_byte(i) = w_kuri
                    If FVFlg = 1 And i > 0 Then
                        w_byte(i) = w_byte(i) + w_sisuu
                    End If
                    Exit For
                Else
                    w_byte(i) = w_kuri Mod w_sisuu
                    ' Subtracting the remainder first makes the division exact, so assigning the
                    ' quotient to an Integer involves no rounding.
                    w_kuri = (w_kuri - w_byte(i)) / w_sisuu '商を求める
                    If FVFlg = 1 And i > 0 Then
                        w_byte(i) = w_byte(i) + w_sisuu
                    End If
                End If
            Next i

            If FVFlg = 0 Then   '右詰め
                ' Example: 500 gives Byte01 to Byte04 as 0, 0, 1, &HF4.
                Byte01 = w_byte(3)
                Byte02 = w_byte(2)
                Byte03 = w_byte(1)
                Byte04 = w_byte(0)
                Byte_Cnt = 4

            Else
                ' Example: 200 gives w_byte {&H48, &H81} and Byte_Cnt 2, so Byte01 = &H81 and
                ' Byte02 = &H48. A value needing more than four base-128 digits keeps only the low
                ' four.
                Select Case Byte_Cnt
                    Case 1
                        Byte01 = w_byte(0)
                    Case 2
                        Byte01 = w_byte(1)
                        Byte02 = w_byte(0)
                    Case 3
                        Byte01 = w_byte(2)
                        Byte02 = w_byte(1)
                        Byte03 = w_byte(0)
                    Case Else
                        Byte01 = w_byte(3)
                        Byte02 = w_byte(2)
                        Byte03 = w_byte(1)
                        Byte04 = w_byte(0)
                End Select
            End If

        Catch ex As Exception
        End Try

    End Sub

End Module
