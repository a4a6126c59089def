' Runs the main window of a note-entry and playback tool: three button groups each play a note
' through midi_play and insert its symbol plus a "," into the score box rtxtKnkns, and load and
' save move that text to and from a file with 調子= and キー= header lines. Play and MIDI export both
' go through EnsoTblGen, which normalizes the text and fills EnsoTbl; tmrPlay_Tick then sounds one
' entry per tick, while btnMdGen_Click writes the entries as MIDI events. The handlers share
' module-level state such as cyosi, u_jiru, n_jiru, m_jiru, base_key, T_Intv, EnsoTbl_Cnt and the
' Init_Flg, Cyudan_Flg and Timer_Cancel flags.
Imports System.IO
Imports SimpleSanshin.Module1

Public Class Form1

    ''' <summary>
    ''' Initializes in a fixed order: settings, device count, device open, tone, string offsets and
    ''' label positions, then the control tables, and only at the very end Init_Flg = 1. Any
    ''' exception is logged rather than rethrown, and the line that sets Init_Flg is then skipped,
    ''' so the radio handlers keep ignoring their events.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RtnCD As Integer

        Try
            ' ラベル文字列表示
            lblVer.Text = VER_REV
            lblCpy.Text = "Copyright(C) 2008 Sample Works T.Yamada"

            'INIファイルから設定情報を取得する
            Call IniInfoGet()
            ' midiOutGetNumDevs is the Windows multimedia call that returns how many MIDI output
            ' devices exist; zero leaves nothing to play on.
            MidiDev_Cnt = midiOutGetNumDevs()
            If MidiDev_Cnt = 0 Then
                MsgBox("MIDI出力ﾃﾞﾊﾞｲｽがありません")
                System.Windows.Forms.Application.Exit()
            End If

            'MIDI関連初期設定
            RtnCD = midi_open()
            ' Every MIDI call in this form returns an MMSYSERR code, and anything other than
            ' MMSYSERR_NOERROR is treated as a failure.
            If RtnCD <> MMSYSERR_NOERROR Then
                MsgBox("MIDI出力ﾃﾞﾊﾞｲｽのOPENに失敗しました　ﾘﾀｰﾝｺｰﾄﾞ=" & RtnCD)
                System.Windows.Forms.Application.Exit()
            End If

            RtnCD = NeiroChg(neiro)
            If RtnCD <> MMSYSERR_NOERROR Then
                MsgBox("音色のSENDに失敗しました　ﾘﾀｰﾝｺｰﾄﾞ=" & RtnCD)
                System.Windows.Forms.Application.Exit()
            End If

            'ラベルのY座標位置保存（振動用）
            Call CyosiSet()
            ' CyosiSet has just applied the current cyosi to the per-string offsets and button
            ' captions before any note can be played. The three Y values saved here are the rest
            ' positions GenShindo returns each string label to after shaking it.
            U_LocationY = lblUjiru.Location.Y
            N_LocationY = lblNjiru.Location.Y
            M_LocationY = lblMjiru.Location.Y

            '撥音ラベルとYポイント取得
            lblNoteTbl(0) = lblNote00
            ' lblNoteTbl holds the labels DNote cycles through; the Y of label 0 becomes
            ' DNote_Base, the common zero line from which every note height is measured.
            lblNoteTbl(1) = lblNote01
            lblNoteTbl(2) = lblNote02
            lblNoteTbl(3) = lblNote03
            lblNoteTbl(4) = lblNote04
            lblNoteTbl(5) = lblNote05
            lblNoteTbl(6) = lblNote06
            lblNoteTbl(7) = lblNote07
            lblNoteTbl(8) = lblNote08
            lblNoteTbl(9) = lblNote09
            lblNoteTbl(10) = lblNote10
            lblNoteTbl(11) = lblNote11
            DNote_Base = lblNoteTbl(0).Location.Y

            'ボタンテーブルにボタンをセット
            btnNoteTbl(0) = btnAi
            ' The index of each button must match the E_BtnNo values taken from KNKNS_BTNNO,
            ' because tmrPlay_Tick highlights btnNoteTbl(stEns.E_BtnNo). BNote_Color_Base, read
            ' from btnAi, is the color a button gets back when the highlight moves on.
            btnNoteTbl(1) = btnOtuF
            btnNoteTbl(2) = btnOtu
            btnNoteTbl(3) = btnRouF
            btnNoteTbl(4) = btnRou
            btnNoteTbl(5) = btnGerou
            btnNoteTbl(6) = btnGerouS
            btnNoteTbl(7) = btnSi
            btnNoteTbl(8) = btnJyouF
            btnNoteTbl(9) = btnJyou
            btnNoteTbl(10) = btnChuuF
            btnNoteTbl(11) = btnChuu
            btnNoteTbl(12) = btnSyaku
            btnNoteTbl(13) = btnSyakuS
            btnNoteTbl(14) = btnKou
            btnNoteTbl(15) = btnGoF
            btnNoteTbl(16) = btnGo
            btnNoteTbl(17) = btnRokuF
            btnNoteTbl(18) = btnRoku
            btnNoteTbl(19) = btnSiti
            btnNoteTbl(20) = btnSitiS
            btnNoteTbl(21) = btnHachi
            btnNoteTbl(22) = btnNasi
            BNote_Color_Base = btnAi.BackColor

            ' The interval toggle starts disabled; only KnknsiDisp enables it, right after leaving
            ' a single separator selected.
            btnItvChng.Text = ICNG_HAN
            btnItvChng.Enabled = False

            rtxtKnkns.Focus()
            Timer_Cancel = False

            ' With CancelButton set, Esc raises btnEnd's Click, which ends the program through
            ' Final_prc.
            Me.CancelButton = btnEnd

            LogEdit("めんそーれ！！")

            ' Set last: until this point the radio handlers return at once, so Checked changes
            ' made while the form is being set up do not reopen MIDI or change the tone.
            Init_Flg = 1
        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:From1_Load " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Four radio buttons share this handler. Unchecking the old radio and checking the new one
    ''' both raise CheckedChanged, so the Checked test lets only the newly checked one act; rdoHn,
    ''' rdoNi, rdoSan and rdoIchi map to cyosi 0, 1, 2 and 3, and CyosiSet reapplies the offsets.
    ''' btnLoad_Click also lands here when it sets a radio's Checked property.
    ''' </summary>
    Private Sub rdoChoshi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoHn.CheckedChanged, rdoNi.CheckedChanged, rdoSan.CheckedChanged, rdoIchi.CheckedChanged
        Dim RY As Integer
        Dim radio As RadioButton
        Dim Tmp_Text As String = ""

        Try

            '初期処理中はそのまま抜ける
            If Init_Flg = 0 Then
                Exit Sub
            End If

            If sender.Equals(rdoIchi) = True Then
                radio = rdoIchi
                RY = 3
                Tmp_Text = "一揚"
            ElseIf sender.Equals(rdoNi) = True Then
                radio = rdoNi
                RY = 1
                Tmp_Text = "二揚"
            ElseIf sender.Equals(rdoSan) = True Then
                radio = rdoSan
                RY = 2
                Tmp_Text = "三下げ"
            Else
                radio = rdoHn
                RY = 0
                Tmp_Text = "本調子"
            End If

            If Not (radio.Checked = True) Then
                Exit Sub
            End If

            cyosi = RY
            Call CyosiSet()

            LogEdit(Tmp_Text & "に変更しました。")
        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:rdoChoshi_CheckedChanged " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Trackbar positions 1 to 5 map to base_key -2 to +2: position 5 gives 2 and position 3 gives
    ''' 0. Scroll fires only for user moves, so code that sets trcbKey.Value must set base_key
    ''' itself, as btnLoad_Click does.
    ''' </summary>
    Private Sub trcbKey_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcbKey.Scroll
        base_key = trcbKey.Value - 3
    End Sub

    ''' <summary>
    ''' The device is closed and reopened before the entry is checked, so even a rejected value
    ''' leaves a freshly opened device. Val reads leading digits and CInt rounds, so "abc" becomes 0
    ''' and "12.6" becomes 13; only 0 to 127 reach neiro and NeiroChg. OtoKesi_Nasi is reset to 0,
    ''' which makes exported MIDI notes use the short BunK_NJi length.
    ''' </summary>
    Private Sub btnNeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeiro.Click
        Dim RY, NeiroVal As Integer
        RY = 0
        NeiroVal = 0

        Try

            'MIDI関連初期設定
            midi_close()
            RY = midi_open()
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("MIDI出力ﾃﾞﾊﾞｲｽのOPENに失敗しました　ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
                Exit Sub
            End If

            NeiroVal = CInt(Val(txtNeiro.Text))
            If NeiroVal >= 0 And NeiroVal <= 127 Then
            Else
                MsgBox("０～１２７まで数値を入力して下さい。入力値[" & NeiroVal & "]")
                Exit Sub
            End If
            neiro = NeiroVal

            '音色指定
            RY = NeiroChg(neiro)
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("音色のSENDに失敗しました　ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
                Exit Sub
            End If

            OtoKesi_Nasi = 0

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:btnNeiro_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each radio maps to a fixed PtnNo and then to a fixed neiro value; rdoPiano and any other
    ''' sender fall to PtnNo 0. Only the newly checked radio proceeds, and it reopens the device
    ''' before calling NeiroChg. A failed NeiroChg is logged, but OtoKesi_Nasi is still updated
    ''' afterwards.
    ''' </summary>
    Private Sub rdoNeiro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoP1.CheckedChanged, rdoP2.CheckedChanged, rdoP3.CheckedChanged, rdoPiano.CheckedChanged, rdoP4.CheckedChanged, rdoP5.CheckedChanged, rdoP6.CheckedChanged, rdoKoe.CheckedChanged
        Dim PtnNo, RY As Integer
        Dim radio As RadioButton
        PtnNo = 0
        RY = 0

        Try

            '初期処理中はそのまま抜ける
            If Init_Flg = 0 Then
                Exit Sub
            End If

            If sender.Equals(rdoP1) = True Then
                radio = rdoP1
                PtnNo = 1
            ElseIf sender.Equals(rdoP2) = True Then
                radio = rdoP2
                PtnNo = 2
            ElseIf sender.Equals(rdoP3) = True Then
                radio = rdoP3
                PtnNo = 3
            ElseIf sender.Equals(rdoP4) = True Then
                radio = rdoP4
                PtnNo = 4
            ElseIf sender.Equals(rdoP5) = True Then
                radio = rdoP5
                PtnNo = 5
            ElseIf sender.Equals(rdoP6) = True Then
                radio = rdoP6
                PtnNo = 6
            ElseIf sender.Equals(rdoKoe) = True Then
                radio = rdoKoe
                PtnNo = 99
            Else
                radio = rdoPiano
                PtnNo = 0
            End If

            If Not (radio.Checked = True) Then
                Exit Sub
            End If

            'MIDI関連初期設定
            midi_close()
            RY = midi_open()
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("MIDI出力ﾃﾞﾊﾞｲｽのOPENに失敗しました　ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
                Exit Sub
            End If

            Select Case PtnNo
                Case 1
                    '音色複七六(No107)
                    '音色３
                    neiro = 106
                Case 2
                    '音色複七(No97)
                    neiro = 96
                Case 3
                    '音色複七六(No107)
                    neiro = 106
                Case 4
                    '音色複七六
                    neiro = 45
                Case 5
                    '音色鳥
                    neiro = 99
                Case 6
                    '音色三の調子
                    neiro = 105
                Case 99
                    '音色声
                    neiro = 52
                Case Else
                    'ピアノ
                    neiro = 0

            End Select

            '音色指定
            RY = NeiroChg(neiro)
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("音色のSENDに失敗しました　ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
            End If


            '三の調子 or ピアノ は音消し有り
            If PtnNo = 3 Or PtnNo = 0 Then
                ' A value of 1 makes btnMdGen_Click, through Tmp_OtoKesi, hold each exported note
                ' for its whole beat length; every other pattern uses the short fixed length
                ' BunK_NJi.
                OtoKesi_Nasi = 1
            Else
                OtoKesi_Nasi = 0
            End If

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:rdoNeiro_CheckedChanged " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' F1, F2 and F3 act only when the matching button is enabled, so the keys follow the same
    ''' play, pause and stop state as the buttons. Alt+F12 flips the Visible state of btnMdGen.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '[Alt]+F4:終了
        If e.Alt = True And e.KeyCode = Keys.F4 Then
            e.Handled = True
            Call Final_prc()
        End If
        If e.KeyCode = Keys.F1 Then
            '再生ボタン
            If btnPlay.Enabled = True Then
                Call EnsoPlayBtn()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            '一時停止ボタン
            If btnPause.Enabled = True Then
                Call EnsoPause()
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            '停止ボタン
            If btnStop.Enabled = True Then
                Call EnsoStop()
            End If
        ElseIf e.KeyCode = Keys.F12 AndAlso e.Alt = True Then
            If btnMdGen.Visible = False Then
                btnMdGen.Visible = True
            Else
                btnMdGen.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Final_prc calls Application.Exit, which closes this form, so ending through btnEnd or Alt+F4
    ''' also raises Closed and runs Final_prc a second time; midi_close and iniDataWrite then run
    ''' twice.
    ''' </summary>
    Private Sub Form1_closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        Call Final_prc()

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Call Final_prc()
    End Sub

    ''' <summary>
    ''' Seven buttons map to PlayCode 0 to 6, and the played note is PlayCode plus u_jiru from
    ''' CyosiSet; with cyosi 3 (u_jiru 3), btnAi plays 3 and btnGerouS plays 9. Only after a
    ''' successful play does the string label shake, a note label rise through DNote and the symbol
    ''' go into the score; on failure nothing is inserted.
    ''' </summary>
    Private Sub btnUjir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtu.Click, btnAi.Click, btnOtuF.Click, btnRou.Click, btnRouF.Click, btnGerou.Click, btnGerouS.Click
        Dim RY, PlayCode As Integer
        Dim KnknsTxt As String = ""
        RY = 0
        PlayCode = 0

        Try
            If sender.Equals(btnAi) = True Then
                PlayCode = 0
                KnknsTxt = "合"
            ElseIf sender.Equals(btnOtuF) = True Then
                PlayCode = 1
                KnknsTxt = "乙♭"
            ElseIf sender.Equals(btnOtu) = True Then
                PlayCode = 2
                KnknsTxt = "乙"
            ElseIf sender.Equals(btnRouF) = True Then
                PlayCode = 3
                KnknsTxt = "老♭"
            ElseIf sender.Equals(btnRou) = True Then
                PlayCode = 4
                KnknsTxt = "老"
            ElseIf sender.Equals(btnGerou) = True Then
                PlayCode = 5
                KnknsTxt = "下老"
            Else
                PlayCode = 6
                KnknsTxt = "下老♯"
            End If

            RY = midi_play(PlayCode + u_jiru)
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("男絃演奏に失敗しました[" & KnknsTxt & "] ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
                Exit Sub
            End If

            '心の揺れ表示
            Call GenShindo(1)

            '撥音ラベル表示
            DNote(PlayCode + u_jiru)

            Call KnknsiDisp(KnknsTxt)

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:btnNjir_Clic " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' PlayCode runs 5 to 11 here and is shifted by n_jiru; under cyosi 1 (n_jiru 2) btnJyou plays
    ''' 9. Codes 5 and 6 overlap the top of the first group, so with zero offsets btnGerou and btnSi
    ''' give the same note number.
    ''' </summary>
    Private Sub btnNjir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChuu.Click, btnSi.Click, btnSyaku.Click, btnSyakuS.Click, btnJyou.Click, btnChuuF.Click, btnJyouF.Click
        Dim RY, PlayCode As Integer
        Dim KnknsTxt As String = ""
        RY = 0
        PlayCode = 0
        Try
            If sender.Equals(btnSi) = True Then
                PlayCode = 5
                KnknsTxt = "四"
            ElseIf sender.Equals(btnJyouF) = True Then
                PlayCode = 6
                KnknsTxt = "上♭"
            ElseIf sender.Equals(btnJyou) = True Then
                PlayCode = 7
                KnknsTxt = "上"
            ElseIf sender.Equals(btnChuuF) = True Then
                PlayCode = 8
                KnknsTxt = "中♭"
            ElseIf sender.Equals(btnChuu) = True Then
                PlayCode = 9
                KnknsTxt = "中"
            ElseIf sender.Equals(btnSyaku) = True Then
                PlayCode = 10
                KnknsTxt = "尺♭"
            Else
                PlayCode = 11
                KnknsTxt = "尺"
            End If

            RY = midi_play(PlayCode + n_jiru)
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("中絃演奏に失敗しました[" & KnknsTxt & "] ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
                Exit Sub
            End If

            '心の揺れ表示
            Call GenShindo(2)

            '撥音ラベル表示
            DNote(PlayCode + n_jiru)

            Call KnknsiDisp(KnknsTxt)

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:btnUjir_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' PlayCode runs 12 to 19 and is shifted by m_jiru; under cyosi 2 (m_jiru -2) btnKou plays 10
    ''' and btnHachi plays 17. btnHachi is the Else branch, so any other sender in the Handles list
    ''' would also play as 19.
    ''' </summary>
    Private Sub btnMjir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKou.Click, btnGoF.Click, btnGo.Click, btnHachi.Click, btnSiti.Click, btnSitiS.Click, btnRokuF.Click, btnRoku.Click
        Dim RY, PlayCode As Integer
        Dim KnknsTxt As String = ""
        RY = 0
        PlayCode = 0

        Try
            If sender.Equals(btnKou) = True Then
                PlayCode = 12
                KnknsTxt = "工"
            ElseIf sender.Equals(btnGoF) = True Then
                PlayCode = 13
                KnknsTxt = "五♭"
            ElseIf sender.Equals(btnGo) = True Then
                PlayCode = 14
                KnknsTxt = "五"
            ElseIf sender.Equals(btnRokuF) = True Then
                PlayCode = 15
                KnknsTxt = "六♭"
            ElseIf sender.Equals(btnRoku) = True Then
                PlayCode = 16
                KnknsTxt = "六"
            ElseIf sender.Equals(btnSiti) = True Then
                PlayCode = 17
                KnknsTxt = "七"
            ElseIf sender.Equals(btnSitiS) = True Then
                PlayCode = 18
                KnknsTxt = "七♯"
            Else
                PlayCode = 19
                KnknsTxt = "八"
            End If

            RY = midi_play(PlayCode + m_jiru)
            If RY <> MMSYSERR_NOERROR Then
                LogEdit("女絃演奏に失敗しました[" & KnknsTxt & "] ﾘﾀｰﾝｺｰﾄﾞ=" & RY)
                Exit Sub
            End If

            '心の揺れ表示
            Call GenShindo(3)

            '撥音ラベル表示
            DNote(PlayCode + m_jiru)

            Call KnknsiDisp(KnknsTxt)

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:btnMjir_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the rest symbol "○" without playing anything; DNote(99) hides the current note label
    ''' and advances the ring just as a played note does.
    ''' </summary>
    Private Sub btnNasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNasi.Click
        ' 撥音ラベル表示
        DNote(99)

        Call KnknsiDisp("○")
    End Sub

    ''' <summary>
    ''' Inserts moji followed by "," at the end of the current selection, so a selection is skipped
    ''' over, not replaced. Example: text "合,乙," with the caret at 2 and moji "四" gives "合,四,乙,",
    ''' and 2 + 1 = 3 selects the new comma. That single selected separator is what btnItvChng_Click
    ''' needs, and a two-character moji such as "乙♭" still lands on its comma because Len(moji) is
    ''' added. Knkns_Save runs first so Undo restores the text as it was before the insertion.
    ''' </summary>
    Private Sub KnknsiDisp(ByVal moji As String)
        Dim BF, AF As String
        Dim textlen, CsrPs_Top As Integer
        Dim CsrPs_Srt As Integer

        BF = ""
        AF = ""
        textlen = 0
        CsrPs_Top = 0
        CsrPs_Srt = 0

        Call Knkns_Save()

        textlen = Len(rtxtKnkns.Text)

        '現在のテキスト位置を保存
        CsrPs_Top = rtxtKnkns.SelectionStart + rtxtKnkns.SelectionLength

        ' CsrPs_Top counts the characters before the insertion point, so Mid takes the first
        ' CsrPs_Top characters as BF and the rest, starting at CsrPs_Top + 1, as AF.
        Select Case CsrPs_Top
            Case Is = 0
                BF = ""
                AF = rtxtKnkns.Text
            Case Is = textlen
                BF = rtxtKnkns.Text
                AF = ""
            Case Else
                BF = Mid(rtxtKnkns.Text, 1, CsrPs_Top)
                AF = Mid(rtxtKnkns.Text, CsrPs_Top + 1, textlen - CsrPs_Top)
        End Select

        '工工四のテキストをセット
        rtxtKnkns.Text = BF & moji & "," & AF

        '挿入したテキストまでカーソルを移動
        CsrPs_Srt = CsrPs_Top + Len(moji)
        ' Assigning Text resets the selection, so it is set again here; a length of 1 covers
        ' exactly the comma just added.
        rtxtKnkns.SelectionStart = CsrPs_Srt
        rtxtKnkns.SelectionLength = 1

        rtxtKnkns.ScrollToCaret()   ' テキストエリアの内容がスクロールされる
        rtxtKnkns.Focus()

        ' Enabling pairs with the comma selection above; mouse clicks, load, save, clear, undo and
        ' playback all disable the button again because the selection would no longer be that
        ' separator.
        btnItvChng.Enabled = True
        btnItvChng.Text = ICNG_HAN
    End Sub

    ''' <summary>
    ''' T_Intv, the milliseconds between full-beat notes, is T_Intv_Base plus 80 ms for each step
    ''' below position 5: position 5 gives T_Intv_Base and position 2 gives T_Intv_Base + 240. A
    ''' running playback picks up the change the next time tmrPlay_Tick sets its Interval.
    ''' </summary>
    Private Sub trcbTemp_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcbTemp.Scroll
        'ミリ秒単位設定
        T_Intv = T_Intv_Base + (5 - trcbTemp.Value) * 80
    End Sub

    ''' <summary>
    ''' KyoJyak moves in steps of 12 around position 3: position 1 gives -24 and position 5 gives
    ''' +24. btnMdGen_Click adds it to a velocity of 100, so exported velocities run from 76 to 124
    ''' over positions 1 to 5.
    ''' </summary>
    Private Sub trcbKyJyk_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcbKyJyk.Scroll
        KyoJyak = (trcbKyJyk.Value - 3) * 12
    End Sub

    ''' <summary>
    ''' A click moves the caret away from the separator KnknsiDisp selected, so the toggle stays off
    ''' until the next insertion.
    ''' </summary>
    Private Sub rtxtKnkns_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtxtKnkns.MouseDown

        '半拍一拍ボタン制御
        btnItvChng.Enabled = False
        btnItvChng.Text = ICNG_HAN

    End Sub

    ''' <summary>
    ''' Works only on a one-character selection: "," becomes ":" and ":" becomes ",", and
    ''' tmrPlay_Tick treats the symbol before a ":" as half a beat instead of a full one. Any other
    ''' character disables the button. The Mid statement rewrites Text, which resets the selection,
    ''' so the saved start and length are put back afterwards to allow toggling again.
    ''' </summary>
    Private Sub btnItvChng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItvChng.Click
        Dim SelectionStart, SelectionLength As Integer

        SelectionStart = rtxtKnkns.SelectionStart
        SelectionLength = rtxtKnkns.SelectionLength

        If SelectionLength <> 1 Then
            Exit Sub
        End If

        If Mid(rtxtKnkns.Text, SelectionStart + 1, SelectionLength) = "," Then
            Mid(rtxtKnkns.Text, SelectionStart + 1, SelectionLength) = ":"
            btnItvChng.Text = ICNG_ICH
        ElseIf Mid(rtxtKnkns.Text, SelectionStart + 1, SelectionLength) = ":" Then
            Mid(rtxtKnkns.Text, SelectionStart + 1, SelectionLength) = ","
            btnItvChng.Text = ICNG_HAN
        Else
            btnItvChng.Enabled = False
        End If

        rtxtKnkns.SelectionStart = SelectionStart
        rtxtKnkns.SelectionLength = SelectionLength

        rtxtKnkns.ScrollToCaret()
        rtxtKnkns.Focus()
    End Sub

    ''' <summary>
    ''' Reads the chosen file line by line: the first 調子= line and the first キー= line, each with an
    ''' ASCII or full-width "=", set the tuning radio and the key, lines starting with "//" are
    ''' skipped, and all other lines are appended to the score with nothing between them. Missing
    ''' headers fall back to rdoHn and key position 3. The previous text is saved first, so Undo
    ''' restores it even after a load.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        Dim Dir_FNM As String = ""
        Dim Slsh_FNM As String = ""
        Dim FNMLen, kk, lastSlsh As Integer
        Dim FileOpen_Flg As Integer
        Dim inbuf As String
        Dim ChoshiChk_Flg As Integer
        Dim KeyChk_Flg As Integer
        Dim KnknsCntChk_Flg As Integer


        Dim dr As DialogResult

        Dir_FNM = ""
        Slsh_FNM = ""
        FNMLen = 0
        FileOpen_Flg = 0
        inbuf = ""
        ChoshiChk_Flg = 0
        KeyChk_Flg = 0
        KnknsCntChk_Flg = 0
        lastSlsh = 0
        kk = 0

        Try
            Dir_FNM = DirChk(KNKNS_FILEDIR)
            KNKNS_FILEDIR = Dir_FNM
            OpenFileDialog1.InitialDirectory = KNKNS_FILEDIR

            dr = OpenFileDialog1.ShowDialog()
            If dr <> DialogResult.OK Then
                Exit Sub
            End If

            Slsh_FNM = OpenFileDialog1.FileName
            FNMLen = Len(Slsh_FNM)
            ' The backward scan finds the last "\" and keeps everything before it, so
            ' "C:\scores\a.txt" stores "C:\scores" as KNKNS_FILEDIR for the next dialog; a name
            ' with no "\" leaves lastSlsh at 0 and an empty directory.
            For kk = FNMLen To 1 Step -1
                If Mid(Slsh_FNM, kk, 1) = "\" Then
                    lastSlsh = kk - 1
                    Exit For
                End If
            Next
            KNKNS_FILEDIR = Mid(Slsh_FNM, 1, lastSlsh)

            ' FileOpen_Flg records that file number 2 is really open, so Finally closes it only
            ' then; a cancelled dialog exits before this line and Finally still runs.
            FileOpen(2, Slsh_FNM, OpenMode.Input)
            FileOpen_Flg = 1

            '★調子キー対応
            ' 工工四保存
            Call Knkns_Save()
            rtxtKnkns.Text = ""

            Do Until EOF(2)
                inbuf = LineInput(2)
                If Mid(inbuf, 1, 3) = "調子=" Or Mid(inbuf, 1, 3) = "調子＝" Then
                    If ChoshiChk_Flg = 0 Then
                        ChoshiChk_Flg = 1
                        ' Setting Checked raises rdoChoshi_CheckedChanged, which updates cyosi and
                        ' the captions, so no separate CyosiSet call is needed here. Only the four
                        ' names btnSave_Click writes are recognized; anything else falls back to
                        ' rdoHn with a log line.
                        If Mid(inbuf, 4) = "本調子" Then
                            rdoHn.Checked = True
                        ElseIf Mid(inbuf, 4) = "二揚" Then
                            rdoNi.Checked = True
                        ElseIf Mid(inbuf, 4) = "三下げ" Then
                            rdoSan.Checked = True
                        ElseIf Mid(inbuf, 4) = "一揚" Then
                            rdoIchi.Checked = True
                        Else
                            LogEdit("調子[" & Mid(inbuf, 4) & "]はサポートしていません。本調子を設定しました")
                            rdoHn.Checked = True
                        End If
                    End If
                ElseIf Mid(inbuf, 1, 3) = "キー=" Or Mid(inbuf, 1, 3) = "キー＝" Then
                    If KeyChk_Flg = 0 Then
                        KeyChk_Flg = 1
                        ' Each accepted key text, ASCII or full-width, is the text btnSave_Click
                        ' writes for that trackbar position, and base_key is set by hand to the
                        ' trackbar value minus 3 because a programmatic Value change does not
                        ' raise Scroll.
                        If Mid(inbuf, 4) = "0" Or Mid(inbuf, 4) = "０" Then
                            trcbKey.Value = 3
                            base_key = 0
                        ElseIf Mid(inbuf, 4) = "-0.5" Or Mid(inbuf, 4) = "－０．５" Then
                            trcbKey.Value = 2
                            base_key = -1
                        ElseIf Mid(inbuf, 4) = "-1" Or Mid(inbuf, 4) = "－１" Then
                            trcbKey.Value = 1
                            base_key = -2
                        ElseIf Mid(inbuf, 4) = "+0.5" Or Mid(inbuf, 4) = "＋０．５" Then
                            trcbKey.Value = 4
                            base_key = 1
                        ElseIf Mid(inbuf, 4) = "+1" Or Mid(inbuf, 4) = "＋１" Then
                            trcbKey.Value = 5
                            base_key = 2
                        Else
                            LogEdit("キー[" & Mid(inbuf, 4) & "]はサポートしていません。本調子の合（＝Ｃ）を設定しました")
                            trcbKey.Value = 3
                            base_key = 0
                        End If
                    End If
                Else
                    If Mid(inbuf, 1, 2) = "//" Then
                        ' 文字列の先頭が"//"の場合はコメントとみなし処理をスキップ
                    Else
                        ' The flag only records that some score line was read; an empty line
                        ' counts too, since it does not start with "//".
                        KnknsCntChk_Flg = 1
                        rtxtKnkns.Text = rtxtKnkns.Text & inbuf
                    End If
                End If
            Loop
            '一度も工工四に記載されていなかったら本調子の合をセット
            If ChoshiChk_Flg = 0 Then
                rdoHn.Checked = True
            End If
            If KeyChk_Flg = 0 Then
                trcbKey.Value = 3
                base_key = 0
            End If
            If KnknsCntChk_Flg = 0 Then
                LogEdit("工工四データがありません。")
            Else
                LogEdit("工工四データを読み込みました。")
            End If

            rtxtKnkns.Focus()

        Catch ex As System.IO.FileNotFoundException
            ' A missing file gets a message box while any other failure is only logged, and in
            ' both cases the header settings already applied stay in effect.
            MsgBox("工工四ファイル入力エラー" & vbCrLf & _
                    ex.Message)
        Catch ex As System.Exception
            LogEdit("アプリケーションエラー" & vbCrLf & "Form1:btnLoad_Click " & ex.Message)
        Finally
            '半拍一拍ボタン制御
            btnItvChng.Enabled = False
            btnItvChng.Text = ICNG_HAN
            If FileOpen_Flg = 1 Then
                FileClose(2)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes three lines: 調子= with the checked tuning name, キー= with the text for trackbar
    ''' positions 1 to 5, and the score with line feeds turned into ",". This is the format
    ''' btnLoad_Click parses back; with no radio checked or a trackbar value outside 1 to 5, the
    ''' header line has nothing after "=". An empty score is refused before any dialog opens.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim Dir_FNM As String = ""
        Dim Slsh_FNM As String = ""
        Dim FNMLen, kk, lastSlsh As Integer
        Dim FileOpen_Flg As Integer
        Dim txholder As String
        Dim dr As DialogResult

        Dir_FNM = ""
        Slsh_FNM = ""
        FNMLen = 0
        FileOpen_Flg = 0
        txholder = ""
        lastSlsh = 0
        kk = 0

        Try
            ' The inner Try handles errors while only the outer Finally closes file 3, and both
            ' Exit Sub paths, on cancel and on success, still pass through that Finally.
            Try

                If Len(rtxtKnkns.Text) < 1 Then
                    MsgBox("工工四がありません。")
                    rtxtKnkns.Focus()
                    Exit Sub
                End If

                Dir_FNM = DirChk(KNKNS_FILEDIR)
                KNKNS_FILEDIR = Dir_FNM
                SaveFileDialog1.InitialDirectory = KNKNS_FILEDIR
                ' テキストファイル(.txt)、全てのファイルを選択可能にする
                SaveFileDialog1.Filter = "ﾃｷｽﾄﾌｧｲﾙ(*.txt)|*.txt|全てのﾌｧｲﾙ(*.*)|*.*"

                dr = SaveFileDialog1.ShowDialog()
                If dr = DialogResult.OK Then
                    Slsh_FNM = SaveFileDialog1.FileName
                Else
                    Exit Sub
                End If
                FileOpen(3, Slsh_FNM, OpenMode.Output)
                FileOpen_Flg = 1

                '★調子キー対応
                'データ書き出し
                'まず調子保存
                txholder = "調子="
                If rdoHn.Checked = True Then
                    txholder = txholder & "本調子"
                End If
                If rdoNi.Checked = True Then
                    txholder = txholder & "二揚"
                End If
                If rdoSan.Checked = True Then
                    txholder = txholder & "三下げ"
                End If
                If rdoIchi.Checked = True Then
                    txholder = txholder & "一揚"
                End If
                PrintLine(3, txholder)

                'キー保存
                txholder = "キー="
                If trcbKey.Value = 1 Then
                    txholder = txholder & "-1"
                End If
                If trcbKey.Value = 2 Then
                    txholder = txholder & "-0.5"
                End If
                If trcbKey.Value = 3 Then
                    txholder = txholder & "0"
                End If
                If trcbKey.Value = 4 Then
                    txholder = txholder & "+0.5"
                End If
                If trcbKey.Value = 5 Then
                    txholder = txholder & "+1"
                End If
                PrintLine(3, txholder)

                ' A line break in the score is a full-beat separator, so it is written as ",".
                txholder = Replace(rtxtKnkns.Text, vbLf, ",")
                PrintLine(3, txholder)

                FNMLen = Len(Slsh_FNM)
                For kk = FNMLen To 1 Step -1
                    If Mid(Slsh_FNM, kk, 1) = "\" Then
                        lastSlsh = kk - 1
                        Exit For
                    End If
                Next
                KNKNS_FILEDIR = Mid(Slsh_FNM, 1, lastSlsh)

                LogEdit("工工四ファイルを保存しました。ファイル名=" & Slsh_FNM)
                Exit Sub

            Catch ex As System.IO.FileNotFoundException
                MsgBox("工工四ファイル出力エラー" & vbCrLf & _
                        ex.Message)
            Catch ex As System.Exception
                LogEdit("アプリケーションエラー" & vbCrLf & "Form1:btnSave_Click " & ex.Message)
            End Try
        Finally
            '半拍一拍ボタン制御
            btnItvChng.Enabled = False
            btnItvChng.Text = ICNG_HAN
            If FileOpen_Flg = 1 Then
                FileClose(3)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Snapshots tone, key, note-hold mode, interval and volume into Tmp_ variables, rebuilds
    ''' EnsoTbl from the score, then writes in order: header with MIDI_BUNKAINO as division, track
    ''' length, tempo, program change, two 4-byte events per table entry, a closing silent note and
    ''' the end marker. Each event is one delta byte, a status byte, a note and a velocity, so every
    ''' tick count written must fit in one byte.
    ''' </summary>
    Private Sub btnMdGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMdGen.Click
        ' 工工四をＭｉｄｉファイルに変換
        Dim UnG As Byte
        Dim TCntU, FNMLen, kk, lastSlsh As Integer
        Dim stEns As stEnso
        Dim LTmp As Integer
        Dim mid_FNM As String
        Dim FNMb_Len As Integer
        Dim FNMb_Byte() As Byte
        Dim BunK_BJi, BunK_NJi As Byte
        Dim Tmp_Name As String
        Dim MidiSze, Tmp_Neiro, Tmp_Key, Tmp_KyoJyak, Tmp_OtoKesi, Tmp_Itvl As Integer
        Dim TblRetCd As Integer
        Dim MidiFile As FileStream = Nothing

        Tmp_Neiro = 0
        Tmp_Key = 0
        Tmp_OtoKesi = 0
        Tmp_Itvl = 0
        Tmp_KyoJyak = 0
        Tmp_Name = ""
        mid_FNM = ""
        MidiSze = 0
        FNMb_Len = 4
        ReDim FNMb_Byte(3)               '配列のｻｲｽﾞ指定後の再定義
        LTmp = 0
        UnG = 0
        ' BunK_NJi, set next, is one eighth of MIDI_BUNKAINO and is the short sounding length used
        ' when Tmp_OtoKesi is not 1; with MIDI_BUNKAINO at 96 it would be 12 ticks.
        BunK_BJi = 0                    '演奏長
        '８分休符（ｽｷｯﾌﾟ用）
        BunK_NJi = CByte(MIDI_BUNKAINO / 8)     '休符長
        stEns = New stEnso
        TCntU = 0
        FNMLen = 0
        lastSlsh = 0
        TblRetCd = 0

        Try

            '★調子キー対応
            '演奏中のキー・調子を一時保存
            Tmp_Neiro = neiro
            Tmp_Key = base_key
            Tmp_OtoKesi = OtoKesi_Nasi
            Tmp_Itvl = T_Intv
            Tmp_KyoJyak = KyoJyak

            If Len(rtxtKnkns.Text) < 1 Then
                MsgBox("工工四がありません。")
                rtxtKnkns.Focus()
                Exit Sub
            End If

            '工工四→演奏配列変換（MIDI設定不要）
            TblRetCd = EnsoTblGen()
            If TblRetCd <> 0 Then
                Exit Sub
            End If

            Tmp_Name = DirChk(MIDI_FILEDIR)
            MIDI_FILEDIR = Tmp_Name
            SaveFileDialog2.InitialDirectory = MIDI_FILEDIR
            ' midiファイル(.mid)、全てのファイルを選択可能にする
            SaveFileDialog2.Filter = "midi(*.mid)|*.mid|全てのﾌｧｲﾙ(*.*)|*.*"

            Dim dr As DialogResult = SaveFileDialog2.ShowDialog()
            If dr = DialogResult.OK Then
                mid_FNM = SaveFileDialog2.FileName
            Else
                Exit Sub
            End If

            LogEdit("Ｍｉｄｉファイルに変換中・・・")

            MidiFile = New FileStream(mid_FNM, FileMode.Create, FileAccess.Write)
            '共通ヘッダ分割数置き換え
            MIDI_Hed(13) = MIDI_BUNKAINO
            MidiFile.Write(MIDI_Hed, 0, MIDI_Hed.Length)

            'トラックヘッダ長設定
            '(ﾃﾝﾎﾟ設定5)+(音色設定8)+(工工四毎の長さ=ｵﾌｾｯﾄ4バイト+演奏4バイト)+(無音設定4)+(トラックエンド4)
            MidiSze = 10 + (8 * EnsoTbl.Count) + 8 + 4
            Call IntToByte(MidiSze, 0, FNMb_Len, FNMb_Byte(0), FNMb_Byte(1), FNMb_Byte(2), FNMb_Byte(3))
            MIDI_Trk_Len(4) = FNMb_Byte(0)
            MIDI_Trk_Len(5) = FNMb_Byte(1)
            MIDI_Trk_Len(6) = FNMb_Byte(2)
            MIDI_Trk_Len(7) = FNMb_Byte(3)

            MidiFile.Write(MIDI_Trk_Len, 0, MIDI_Trk_Len.Length)

            'テンポ情報設定
            LTmp = &H3000000 + Tmp_Itvl * 1000
            Call IntToByte(LTmp, 0, FNMb_Len, FNMb_Byte(0), FNMb_Byte(1), FNMb_Byte(2), FNMb_Byte(3))
            MIDI_Trk_Tmpo(3) = FNMb_Byte(0)
            MIDI_Trk_Tmpo(4) = FNMb_Byte(1)
            MIDI_Trk_Tmpo(5) = FNMb_Byte(2)
            MIDI_Trk_Tmpo(6) = FNMb_Byte(3)
            MidiFile.Write(MIDI_Trk_Tmpo, 0, MIDI_Trk_Tmpo.Length)

            '音色設定
            MIDI_Trk_PCng(2) = CByte(Tmp_Neiro)
            ' Byte 2 of MIDI_Trk_PCng, set just above from the neiro snapshot, is the only part of
            ' the program-change array that varies.
            MidiFile.Write(MIDI_Trk_PCng, 0, MIDI_Trk_PCng.Length)

            '工工四毎テーブル作成
            UnG = 0
            For kk = 0 To EnsoTbl.Count - 1
                ' UnG carries the rest left over from the previous note and becomes the delta of
                ' the next note-on; the first note starts at delta 0.
                stEns = CType(EnsoTbl(kk), stEnso)

                'Midiオフセット開始（休符設定用）
                MIDI_Trk_Enso(0) = UnG
                '演奏開始情報
                MIDI_Trk_Enso(1) = &H90
                ' &H90 and &H80 are the note-on and note-off status bytes for channel 1. E_onkai
                ' of 99 or more marks a rest, written as note 0 with velocity 0, which MIDI treats
                ' as a note-off, so nothing sounds. Example: E_onkai 7 with key +1 gives note 60 +
                ' 7 + 1 = 68.
                If stEns.E_onkai < 99 Then
                    'キーシフト実施
                    MIDI_Trk_Enso(2) = 60 + stEns.E_onkai + Tmp_Key
                Else
                    '休符の場合
                    MIDI_Trk_Enso(2) = 0
                End If
                '音量設定
                If stEns.E_onkai < 99 Then
                    MIDI_Trk_Enso(3) = 100 + Tmp_KyoJyak
                Else
                    '休符の場合
                    MIDI_Trk_Enso(3) = 0
                End If
                MidiFile.Write(MIDI_Trk_Enso, 0, MIDI_Trk_Enso.Length)

                ' E_IntvPtn 2 (":") gets half of MIDI_BUNKAINO, 3 (".") a quarter and anything
                ' else (",") the full count, the same ratios tmrPlay_Tick applies to T_Intv.
                Select Case stEns.E_IntvPtn
                    Case Is = 2
                        TCntU = CInt(MIDI_BUNKAINO / 2)
                    Case Is = 3
                        TCntU = CInt(MIDI_BUNKAINO / 4)
                    Case Else
                        TCntU = MIDI_BUNKAINO
                End Select
                ' With note holding on, the note-off comes after the whole TCntU and UnG is 0;
                ' otherwise it comes after BunK_NJi and the remaining TCntU - BunK_NJi becomes the
                ' next delay. With MIDI_BUNKAINO 96 a full beat gives 12 ticks sounding and 84
                ' waiting, and a quarter beat gives 12 and 12.
                If Tmp_OtoKesi = 1 Then
                    '音消し
                    BunK_BJi = TCntU
                Else
                    BunK_BJi = BunK_NJi
                End If
                UnG = TCntU - BunK_BJi

                MIDI_Trk_Enso(0) = BunK_BJi
                '演奏終了情報
                MIDI_Trk_Enso(1) = &H80
                MidiFile.Write(MIDI_Trk_Enso, 0, MIDI_Trk_Enso.Length)
            Next kk

            '無音設定
            MIDI_Trk_Enso(0) = UnG
            ' The closing silence waits out the last leftover gap, then its note-off follows after
            ' the last entry's TCntU, so the file ends with one more span of that length.
            MIDI_Trk_Enso(1) = &H90
            MIDI_Trk_Enso(2) = 0
            MIDI_Trk_Enso(3) = 0
            MidiFile.Write(MIDI_Trk_Enso, 0, MIDI_Trk_Enso.Length)
            MIDI_Trk_Enso(0) = TCntU
            MIDI_Trk_Enso(1) = &H80
            MidiFile.Write(MIDI_Trk_Enso, 0, MIDI_Trk_Enso.Length)

            '末尾設定
            MIDI_Trk_End(0) = &H0
            ' Byte 0 of MIDI_Trk_End is its delta, set to 0 so the track ends right after the
            ' silence.
            MidiFile.Write(MIDI_Trk_End, 0, MIDI_Trk_End.Length)
            ' Closing here means the directory and log steps run only after a complete write;
            ' Finally closes again, and a repeated Close on a FileStream has no effect.
            MidiFile.Close()

            'filedirの設定
            FNMLen = Len(mid_FNM)
            ' Same last-backslash scan as in load and save, remembered in MIDI_FILEDIR for the
            ' next export dialog.
            For kk = FNMLen To 1 Step -1
                If Mid(mid_FNM, kk, 1) = "\" Then
                    lastSlsh = kk - 1
                    Exit For
                End If
            Next
            MIDI_FILEDIR = Mid(mid_FNM, 1, lastSlsh)

            LogEdit("Ｍｉｄｉファイルに変換出力しました。ファイル名=" & mid_FNM)
            MsgBox("Ｍｉｄｉファイルに変換出力しました。" & vbCrLf & _
                    "ファイル名=" & mid_FNM)

        Catch ex As System.IO.IOException
            ' IOException and its subclasses get a message box; any other failure is only logged
            ' together with its Source.
            MsgBox("ＭｉｄｉファイルＩ／Ｏエラー" & vbCrLf & _
                    ex.Message)
        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:btnMdGen_Click " & ex.Message & "," & ex.Source)
        Finally
            If MidiFile IsNot Nothing Then
                MidiFile.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the file name without its extension by scanning backward: characters after the last
    ''' "." are passed over, those between it and the last "\" are counted, and lastSlsh marks the
    ''' first of them. "C:\a\song.txt" gives lastSlsh 6, a count of 4 and "song". With no "\" or no
    ''' "." the input comes back unchanged.
    ''' </summary>
    Private Function FileNMGet(ByVal DirFNM As String) As String
        Dim FName As String = ""
        Dim kk, FNM1_Cnt, FNMLen, lastSlsh, TenFlg As Integer
        kk = 0
        FNM1_Cnt = 0
        lastSlsh = 0
        FNMLen = 0
        TenFlg = 0

        FNMLen = Len(DirFNM)
        For kk = FNMLen To 1 Step -1
            If Mid(DirFNM, kk, 1) = "\" Then
                lastSlsh = kk + 1
                Exit For
            End If

            ' 拡張子をとばす
            If Mid(DirFNM, kk, 1) = "." Then
                TenFlg = 1
            Else
                If TenFlg = 1 Then
                    FNM1_Cnt = FNM1_Cnt + 1
                End If
            End If
        Next

        If lastSlsh < 1 Or FNM1_Cnt < 1 Then
            FName = DirFNM
        Else
            FName = Mid(DirFNM, lastSlsh, FNM1_Cnt)
        End If

        Return FName
    End Function

    ''' <summary>
    ''' Saves the text for Undo before clearing, then resets the note-label ring: DNote_Idx goes
    ''' back to 0 and every label is hidden at DNote_Base.
    ''' </summary>
    Private Sub btnClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClr.Click
        Dim kk As Integer

        ' 工工四保存
        Call Knkns_Save()

        rtxtKnkns.Clear()
        rtxtKnkns.ReadOnly = False
        rtxtKnkns.Focus()

        ' 撥音ラベル非表示
        DNote_Idx = 0
        For kk = 0 To lblNoteMax - 1
            lblNoteTbl(kk).Location = New Point(lblNoteTbl(kk).Location.X, DNote_Base)
            lblNoteTbl(kk).Visible = False
        Next

        '半拍一拍ボタン制御
        btnItvChng.Enabled = False
        btnItvChng.Text = ICNG_HAN
    End Sub

    ''' <summary>
    ''' Knkns_Load restores the last saved text and selection and disables this button, so only one
    ''' step can be undone until another save happens.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click

        Call Knkns_Load()
        rtxtKnkns.ReadOnly = False
        rtxtKnkns.Focus()

        '半拍一拍ボタン制御
        btnItvChng.Enabled = False
        btnItvChng.Text = ICNG_HAN
    End Sub

    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        Call EnsoPlayBtn()
    End Sub

    ''' <summary>
    ''' After a pause (Cyudan_Flg 1) playback resumes from the current EnsoTbl_Cnt without
    ''' re-reading the text; the score stayed read-only and the editing buttons stayed off during
    ''' the pause, so the table still matches it. Otherwise the text is saved for Undo, parsed by
    ''' EnsoTblGen and played from entry 0. A nonzero return means EnsoTblGen has already reported
    ''' the problem, so play simply does not start.
    ''' </summary>
    Private Sub EnsoPlayBtn()
        Dim RY As Integer
        RY = 0
        Try
            '中断中ならそのまま再生
            If Cyudan_Flg = 1 Then
                Call EnsoPlay()
                Cyudan_Flg = 0
                Exit Sub
            End If

            If Len(rtxtKnkns.Text) < 1 Then
                MsgBox("工工四がありません。")
                rtxtKnkns.Focus()
                Exit Sub
            End If

            ' 工工四保存
            Call Knkns_Save()

            LogEdit("工工四を解析中・・・")

            '工工四→演奏配列変換（MIDI設定不要）
            RY = EnsoTblGen()
            If RY <> 0 Then
                Exit Sub
            End If

            '演奏配列カウンタをクリア
            EnsoTbl_Cnt = 0

            Call EnsoPlay()
        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:EnsoPlayBtn " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the score into a canonical form, puts it back into rtxtKnkns, then splits it into
    ''' symbols and fills EnsoTbl. Returns 0 on success, 1 when a symbol is not in KNKNS_TBL after
    ''' selecting it for the user, and 99 on an exception; after a failure EnsoTbl holds only the
    ''' entries before it.
    ''' </summary>
    Private Function EnsoTblGen() As Integer
        Dim TgtCnt As Integer = 0
        Dim stEns As New stEnso
        Dim i, OnCd, IntvCd, TgtChk As Integer
        Dim KnknsRetCd, TgtChkv, EnsoLen As Integer

        KnknsRetCd = 0
        i = 0
        OnCd = 0
        IntvCd = 0
        TgtCnt = 0
        TgtChk = 0
        TgtChkv = 99
        EnsoLen = 0

        Try
            Dim EnsoText As String = ""
            Dim EnsoText0 As String = ""
            Dim TgtText As String = ""
            EnsoText = rtxtKnkns.Text
            EnsoText0 = rtxtKnkns.Text

            ' Half-width sharp and flat signs become the full-width forms, then the listed sharp
            ' spellings are rewritten to flat spellings, so those notes need only their flat
            ' spelling in KNKNS_TBL.
            EnsoText = Replace(EnsoText, "＃", "♯") '半角→全角
            EnsoText = Replace(EnsoText, "#", "♯") '半角→全角
            EnsoText = Replace(EnsoText, "ｂ", "♭")  'ビェレみたいな半角b実は全角
            EnsoText = Replace(EnsoText, "b", "♭")  'ビェレみたいな半角b実は全角

            EnsoText = Replace(EnsoText, "合♯", "乙♭")
            EnsoText = Replace(EnsoText, "乙♯", "老♭")
            EnsoText = Replace(EnsoText, "四♯", "上♭")
            EnsoText = Replace(EnsoText, "上♯", "中♭")
            EnsoText = Replace(EnsoText, "中♯", "尺♭")
            EnsoText = Replace(EnsoText, "工♯", "五♭")
            EnsoText = Replace(EnsoText, "五♯", "六♭")

            ' Full-width separators become ASCII, spaces of both widths become the rest symbol
            ' "○", and line feeds become a full-beat ",".
            EnsoText = Replace(EnsoText, "，", ",") '全角→半角
            EnsoText = Replace(EnsoText, "：", ":") '全角→半角
            EnsoText = Replace(EnsoText, "．", ".") '全角→半角
            EnsoText = Replace(EnsoText, " ", "○")
            EnsoText = Replace(EnsoText, ChrW(&H3000), "○")
            EnsoText = Replace(EnsoText, vbLf, ",")

            ' Two adjacent separators mean an empty slot, so a "○" rest is placed between each
            ' such pair; "合,,乙" becomes "合,○,乙".
            EnsoText = Replace(EnsoText, ",,", ",○,")
            EnsoText = Replace(EnsoText, ",:", ",○:")
            EnsoText = Replace(EnsoText, ",.", ",○.")

            EnsoText = Replace(EnsoText, ":,", ":○,")
            EnsoText = Replace(EnsoText, "::", ":○:")
            EnsoText = Replace(EnsoText, ":.", ":○.")

            EnsoText = Replace(EnsoText, ".,", ".○,")
            EnsoText = Replace(EnsoText, ".:", ".○:")
            EnsoText = Replace(EnsoText, "..", ".○.")
            ' One pass leaves every second slot of a longer run of empty slots, such as ",,,".
            EnsoText = Replace(EnsoText, ",,", ",○,")
            EnsoText = Replace(EnsoText, "::", ":○:")
            EnsoText = Replace(EnsoText, "..", ".○.")

            ' A leading separator also gets a rest before it, so ",合," becomes "○,合,".
            If Mid(EnsoText, 1, 1) = "," Or Mid(EnsoText, 1, 1) = ":" Or Mid(EnsoText, 1, 1) = "." Then
                EnsoText = "○" & EnsoText
            End If

            ' The normalized text replaces the box contents before parsing, so the E_StartPos
            ' values recorded below index the text the user sees during playback.
            rtxtKnkns.Text = EnsoText

            EnsoLen = Len(EnsoText)

            If EnsoText <> EnsoText0 Then
                LogEdit("工工四を正規表現に置き換えました。")
            End If

            '演奏テーブルクリア
            EnsoTbl.Clear()

            '演奏情報-演奏テーブル作成
            For i = 1 To EnsoLen
                'Startposition(演奏対象）を保存
                TgtChk = i

                ' Each outer step reads characters from i up to a separator; the inner loop
                ' advances i itself and leaves it on the separator, which Next then steps past.
                ' The separator sets E_IntvPtn: "," 1, ":" 2, "." 3, and running off the end
                ' counts as ",". "合:乙" gives 合 with pattern 2 starting at 1 and 乙 with pattern 1
                ' starting at 3. A trailing separator adds no empty entry because Next moves i
                ' past EnsoLen.
                TgtText = ""
                OnCd = 0
                IntvCd = 0
                Do While IntvCd = 0

                    If i > EnsoLen Then
                        IntvCd = 1
                        OnCd = 1
                        Exit Do
                    End If

                    Select Case Mid(EnsoText, i, 1)
                        Case Is = ","
                            OnCd = 1
                            IntvCd = 1
                        Case Is = ":"
                            OnCd = 2
                            IntvCd = 1
                        Case Is = "."
                            OnCd = 3
                            IntvCd = 1
                        Case Else
                            TgtText = TgtText & Mid(EnsoText, i, 1)
                            i = i + 1
                    End Select
                Loop

                TgtCnt = TgtCnt + 1
                TgtChkv = KnknsTbl_Serch(TgtText)
                ' KnknsTbl_Serch returns a table index or 99; any result above KNKNS_TBLCNT - 1 is
                ' rejected, which catches 99 as long as the table has at most 99 entries. TgtChk -
                ' 1 turns the 1-based start into a 0-based caret position.
                If TgtChkv > KNKNS_TBLCNT - 1 Then
                    LogEdit(TgtCnt & "個目の「" & TgtText & "」は識別できない工工四の文字です。")
                    MsgBox("識別できない工工四の文字が存在します。")
                    rtxtKnkns.SelectionStart = TgtChk - 1
                    rtxtKnkns.ScrollToCaret()
                    rtxtKnkns.Focus()
                    btnItvChng.Enabled = False
                    btnItvChng.Text = ICNG_HAN
                    KnknsRetCd = 1
                    Exit Try
                End If
                ' The stored note is the table's base note plus the offset of the string KNKNS_GEN
                ' names, taken from u_jiru, n_jiru or m_jiru as they are now, so a later tuning
                ' change does not alter an already built table. Other KNKNS_GEN values keep the
                ' base note.
                stEns.E_BtnNo = KNKNS_BTNNO(TgtChkv)
                stEns.E_onkai = KNKNS_OTO(TgtChkv)

                Select Case KNKNS_GEN(TgtChkv)
                    Case 1
                        stEns.E_onkai = stEns.E_onkai + u_jiru
                    Case 2
                        stEns.E_onkai = stEns.E_onkai + n_jiru
                    Case 3
                        stEns.E_onkai = stEns.E_onkai + m_jiru
                End Select

                stEns.E_Gen = KNKNS_GEN(TgtChkv)
                stEns.E_IntvPtn = OnCd
                stEns.E_StartPos = TgtChk
                stEns.E_Len = Len(TgtText)
                EnsoTbl.Add(stEns)
            Next i

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:EnsoTblGen " & ex.Message)
            KnknsRetCd = 99
        End Try
        Return KnknsRetCd

    End Function

    ''' <summary>
    ''' Locks every control that could change the text or the tuning, makes the score read-only and
    ''' starts tmrPlay at the full-beat interval. EnsoTbl_Cnt is left untouched, which is how a
    ''' resume continues at the entry where the pause stopped.
    ''' </summary>
    Private Sub EnsoPlay()
        btnPlay.Enabled = False
        btnStop.Enabled = True
        btnPause.Enabled = True
        btnClr.Enabled = False
        btnUndo.Enabled = False
        btnLoad.Enabled = False
        btnSave.Enabled = False
        grpCyoshi.Enabled = False
        pnlEnso.Enabled = False

        rtxtKnkns.ReadOnly = True

        '半拍一拍ボタン制御
        btnItvChng.Enabled = False
        btnItvChng.Text = ICNG_HAN

        Timer_Cancel = False
        tmrPlay.Interval = T_Intv
        tmrPlay.Start()

        LogEdit("工工四を演奏中♪♪♪")

    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        Call EnsoPause()
    End Sub

    ''' <summary>
    ''' Timer_Cancel is set together with stopping the timer so that a tick still inside one of its
    ''' DoEvents calls quits before advancing. Play and Stop stay available while the editing
    ''' controls stay locked, and Cyudan_Flg 1 tells EnsoPlayBtn to resume rather than restart.
    ''' </summary>
    Private Sub EnsoPause()

        midi_stop()
        Timer_Cancel = True
        tmrPlay.Stop()

        btnPlay.Enabled = True
        btnStop.Enabled = True
        btnPause.Enabled = False

        ' 撥音ラベル表現
        btnNoteTbl(BNote_Idx).BackColor = BNote_Color_Base

        rtxtKnkns.Focus()

        LogEdit("演奏を一時停止しました。")
        rtxtKnkns.Focus()
        Cyudan_Flg = 1
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Call EnsoStop()
    End Sub

    ''' <summary>
    ''' Unlike a pause, clears Cyudan_Flg, so the next play re-parses the text and starts again from
    ''' entry 0.
    ''' </summary>
    Private Sub EnsoStop()

        Call EnsoEnd_TimerStop()

        LogEdit("演奏を停止しました。")
        rtxtKnkns.Focus()
        Cyudan_Flg = 0
    End Sub

    ''' <summary>
    ''' Shared by stop, a normal end and a failed midi_play in a tick: it cancels the timer, unlocks
    ''' the controls, removes the button highlight and moves the caret to the end of the text.
    ''' </summary>
    Private Sub EnsoEnd_TimerStop()

        Timer_Cancel = True
        tmrPlay.Stop()

        btnPlay.Enabled = True
        btnStop.Enabled = False
        btnPause.Enabled = False
        btnClr.Enabled = True
        btnLoad.Enabled = True
        btnSave.Enabled = True
        grpCyoshi.Enabled = True
        pnlEnso.Enabled = True

        rtxtKnkns.ReadOnly = False

        '半拍一拍ボタン制御
        btnItvChng.Enabled = False
        btnItvChng.Text = ICNG_HAN

        ' 撥音ラベル表現
        btnNoteTbl(BNote_Idx).BackColor = BNote_Color_Base

        rtxtKnkns.SelectionStart = Len(rtxtKnkns.Text) + 1
    End Sub

    ''' <summary>
    ''' One tick plays one EnsoTbl entry: it highlights the entry's button, selects its characters,
    ''' sounds it or shows a rest, then sets the next Interval from this entry's separator, so the
    ''' wait after a symbol is T_Intv, T_Intv/2 or T_Intv/4. With T_Intv 480, in "合:乙," 乙 sounds 240
    ''' ms after 合. DoEvents lets Pause and Stop clicks run during a tick, which is why Timer_Cancel
    ''' is checked again afterwards.
    ''' </summary>
    Private Sub tmrPlay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPlay.Tick
        Dim retcd As Integer
        Dim stEns As New stEnso

        retcd = 0
        Try
            Application.DoEvents()

            If Timer_Cancel = True Then
                Exit Sub
            End If

            ' Krkes_Flg is set when continuous play wraps to entry 0, so the first tick after a
            ' wrap does nothing and the loop gets one extra full-beat gap before restarting.
            If Krkes_Flg = 1 Then
                Krkes_Flg = 0
                Exit Sub
            End If

            '演奏
            stEns = CType(EnsoTbl(EnsoTbl_Cnt), stEnso)

            ' 撥音ラベル表現
            btnNoteTbl(BNote_Idx).BackColor = BNote_Color_Base
            btnNoteTbl(stEns.E_BtnNo).BackColor = Color.LawnGreen
            BNote_Idx = stEns.E_BtnNo

            ' E_StartPos is 1-based from EnsoTblGen, hence the -1; the selection marks the symbol
            ' now sounding.
            rtxtKnkns.SelectionStart = stEns.E_StartPos - 1
            rtxtKnkns.SelectionLength = stEns.E_Len
            rtxtKnkns.Focus()

            ' A failed note ends the whole playback through EnsoEnd_TimerStop instead of skipping
            ' that entry.
            If stEns.E_onkai < 99 Then
                retcd = midi_play(stEns.E_onkai)
                If retcd <> MMSYSERR_NOERROR Then
                    '演奏停止関連
                    Call EnsoEnd_TimerStop()
                    LogEdit("演奏に失敗しました。")
                    rtxtKnkns.Focus()
                    Exit Sub
                End If

                ' 撥音ラベル表示
                DNote(stEns.E_onkai)

                Call GenShindo(stEns.E_Gen)
            Else
                ' 休符は音消し
                DNote(99)
            End If
            '画面表示時間取得
            Application.DoEvents()

            If Timer_Cancel = True Then
                Exit Sub
            End If

            '間隔設定
            Select Case stEns.E_IntvPtn
                Case Is = 2
                    tmrPlay.Interval = CInt(T_Intv / 2)
                Case Is = 3
                    tmrPlay.Interval = CInt(T_Intv / 4)
                Case Else
                    tmrPlay.Interval = T_Intv
            End Select

            'カウンタをＰＵＳＨ
            EnsoTbl_Cnt = EnsoTbl_Cnt + 1
            ' After the last entry, cbxRenzoku chooses between wrapping to 0 with the Krkes_Flg
            ' pause and ending with Cyudan_Flg cleared, so that the next play starts fresh.
            If EnsoTbl_Cnt >= EnsoTbl.Count Then
                If cbxRenzoku.Checked = True Then
                    Krkes_Flg = 1
                    EnsoTbl_Cnt = 0
                    tmrPlay.Interval = T_Intv
                Else
                    Krkes_Flg = 0
                    Call EnsoEnd_TimerStop()
                    Cyudan_Flg = 0
                    LogEdit("演奏を終了しました。")
                    rtxtKnkns.Focus()
                End If
            End If
            Application.DoEvents()

        Catch ex As System.Exception
            LogEdit("アプリケーションエラー:tmrPlay_Tick " & ex.Message & "," & ex.Source)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Reached from Alt+F4, btnEnd and the Closed event; the device is closed before the settings
    ''' are written, and the exit request comes last.
    ''' </summary>
    Private Sub Final_prc()

        'MIDI関連後処理
        midi_close()

        'INIファイルに設定情報を保存する
        iniDataWrite()

        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' Shakes one of three labels: down by GEN_SINDO_Y, then up by the same amount past its rest
    ''' position, then back to the Y saved in Form1_Load. Thread.Sleep runs on the UI thread, so
    ''' each played note blocks input for twice SLEEP_TIME_G and, during playback, lengthens the
    ''' tick that calls it. Gen values other than 1 to 3 do nothing.
    ''' </summary>
    Private Sub GenShindo(ByVal Gen As Integer)
        Select Case Gen
            Case 1
                ' 上の心の揺れ
                lblUjiru.Location = New Point(lblUjiru.Location.X, U_LocationY + GEN_SINDO_Y)
                System.Threading.Thread.Sleep(SLEEP_TIME_G)
                lblUjiru.Location = New Point(lblUjiru.Location.X, U_LocationY - GEN_SINDO_Y)
                System.Threading.Thread.Sleep(SLEEP_TIME_G)
                lblUjiru.Location = New Point(lblUjiru.Location.X, U_LocationY)
            Case 2
                ' 中の心の揺れ
                lblNjiru.Location = New Point(lblNjiru.Location.X, N_LocationY + GEN_SINDO_Y)
                System.Threading.Thread.Sleep(SLEEP_TIME_G)
                lblNjiru.Location = New Point(lblNjiru.Location.X, N_LocationY - GEN_SINDO_Y)
                System.Threading.Thread.Sleep(SLEEP_TIME_G)
                lblNjiru.Location = New Point(lblNjiru.Location.X, N_LocationY)
            Case 3
                ' 下の心の揺れ
                lblMjiru.Location = New Point(lblMjiru.Location.X, M_LocationY + GEN_SINDO_Y)
                System.Threading.Thread.Sleep(SLEEP_TIME_G)
                lblMjiru.Location = New Point(lblMjiru.Location.X, M_LocationY - GEN_SINDO_Y)
                System.Threading.Thread.Sleep(SLEEP_TIME_G)
                lblMjiru.Location = New Point(lblMjiru.Location.X, M_LocationY)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the offsets each button group adds to its PlayCode and swaps some captions for cyosi 0
    ''' to 3; any other value changes nothing. 0 leaves all offsets at 0, 1 raises the second group
    ''' by 2, 2 lowers the third group by 2 and 3 raises the first group by 3. EnsoTblGen reads the
    ''' same offsets, so a tuning change affects both the live buttons and the next parse.
    ''' </summary>
    Private Sub CyosiSet()

        Select Case cyosi
            Case Is = 0
                u_jiru = 0
                n_jiru = 0
                m_jiru = 0
                btnOtu.Text = OTU_1
                btnRou.Text = ROU_1
                btnGerou.Text = GEROU_1
                btnGerouS.Text = GEROUS_2
                btnChuuF.Text = CYUUF_2
                btnChuu.Text = CYUU_1
                btnSyaku.Text = SYAKU_1
                btnSyakuS.Text = SYAKUS_1
                btnRokuF.Text = ROKUF_2
                btnRoku.Text = ROKU_1
                btnSiti.Text = SITI_1
                btnSitiS.Text = SITIS_2
            Case Is = 1
                u_jiru = 0
                n_jiru = 2
                m_jiru = 0
                btnOtu.Text = OTU_1
                btnRou.Text = ROU_1
                btnGerou.Text = GEROU_1
                btnGerouS.Text = GEROUS_1
                btnChuuF.Text = CYUUF_2
                btnChuu.Text = CYUU_1
                btnSyaku.Text = SYAKU_2
                btnSyakuS.Text = SYAKUS_2
                btnRokuF.Text = ROKUF_2
                btnRoku.Text = ROKU_1
                btnSiti.Text = SITI_1
                btnSitiS.Text = SITIS_1
            Case Is = 2
                u_jiru = 0
                n_jiru = 0
                m_jiru = -2
                btnOtu.Text = OTU_1
                btnRou.Text = ROU_1
                btnGerou.Text = GEROU_1
                btnGerouS.Text = GEROUS_2
                btnChuuF.Text = CYUUF_2
                btnChuu.Text = CYUU_1
                btnSyaku.Text = SYAKU_2
                btnSyakuS.Text = SYAKUS_1
                btnRokuF.Text = ROKUF_2
                btnRoku.Text = ROKU_1
                btnSiti.Text = SITI_1
                btnSitiS.Text = SITIS_1
            Case Is = 3
                u_jiru = 3
                n_jiru = 0
                m_jiru = 0
                btnOtu.Text = OTU_2
                btnRou.Text = ROU_2
                btnGerou.Text = GEROU_2
                btnGerouS.Text = GEROUS_2
                btnChuuF.Text = CYUUF_1
                btnChuu.Text = CYUU_2
                btnSyaku.Text = SYAKU_1
                btnSyakuS.Text = SYAKUS_2
                btnRokuF.Text = ROKUF_1
                btnRoku.Text = ROKU_2
                btnSiti.Text = SITI_2
                btnSitiS.Text = SITIS_2
        End Select
    End Sub

    ''' <summary>
    ''' The labels in lblNoteTbl form a ring indexed by DNote_Idx: the current label is raised 2
    ''' pixels per note step above DNote_Base (note 12 sits 24 pixels up) and shown, or hidden for
    ''' 99 and above. The index then advances, wrapping at lblNoteMax, and the next label is hidden
    ''' to leave a gap ahead of the newest note; after a wrap to 0, label 0 stays as it was until it
    ''' is reused.
    ''' </summary>
    Private Sub DNote(ByVal note As Integer)

        If note < 99 Then
            '現在ラベルの位置変更
            lblNoteTbl(DNote_Idx).Location = New Point(lblNoteTbl(DNote_Idx).Location.X, DNote_Base - (note * 2))
            '現在ラベルの表示
            lblNoteTbl(DNote_Idx).Visible = True
        Else
            '現在ラベルの表示
            lblNoteTbl(DNote_Idx).Visible = False
        End If
        DNote_Idx = DNote_Idx + 1
        If DNote_Idx > lblNoteMax - 1 Then
            DNote_Idx = 0
        End If
        If DNote_Idx <> 0 Then
            lblNoteTbl(DNote_Idx).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Single-slot undo: each call overwrites the previous copy of text and selection, so Undo only
    ''' reaches the most recent save point.
    ''' </summary>
    Private Sub Knkns_Save()
        Save_KnknsText = rtxtKnkns.Text
        Save_KnknsSelectionStart = rtxtKnkns.SelectionStart
        Save_KnknsSelectionLength = rtxtKnkns.SelectionLength
        btnUndo.Enabled = True
    End Sub

    ''' <summary>
    ''' The text is restored before the selection because assigning Text resets the selection; the
    ''' slot is then emptied and Undo disabled until the next save.
    ''' </summary>
    Private Sub Knkns_Load()
        rtxtKnkns.Text = Save_KnknsText
        rtxtKnkns.SelectionStart = Save_KnknsSelectionStart
        rtxtKnkns.SelectionLength = Save_KnknsSelectionLength
        btnUndo.Enabled = False
        Save_KnknsText = ""
        Save_KnknsSelectionStart = 0
        Save_KnknsSelectionLength = 0
    End Sub

    ''' <summary>
    ''' 工工テーブル検索処理
    ''' </summary>
    ''' <param name="moji">工工四テーブル選択した文字</param>
    Public Function KnknsTbl_Serch(ByVal moji As String) As Integer
        ' Linear search for an exact match where the first match wins; 99 comes back when nothing
        ' matches, and callers compare the result against KNKNS_TBLCNT.
        Dim kk, GCodeRetCd As Integer
        GCodeRetCd = 99

        For kk = 0 To KNKNS_TBLCNT - 1
            If KNKNS_TBL(kk) = moji Then
                GCodeRetCd = kk
                Exit For
            End If
        Next

        Return GCodeRetCd
    End Function

    ''' <summary>
    ''' 動的に作成したログをセットする
    ''' </summary>
    ''' <param name="Msg">ログに書き込むメッセージ</param>
    Public Sub LogEdit(ByVal Msg As String)

        ' Appends the message with a line break, then moves the caret to the end and scrolls so
        ' the newest line is visible. It focuses rtxLog, which is why callers that keep working in
        ' the score call rtxtKnkns.Focus() afterwards.
        Dim LogMsg As String = ""
        LogMsg = Msg & vbCrLf

        rtxLog.Focus()
        rtxLog.AppendText(LogMsg)   ' テキストエリアにテキストを追加
        rtxLog.SelectionStart = Len(rtxLog.Text)  'テキストの最後にカーソル位置を移動
        rtxLog.ScrollToCaret()   ' テキストエリアの内容がスクロールされる

    End Sub

End Class
