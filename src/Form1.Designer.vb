<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnEnd = New System.Windows.Forms.Button
        Me.lblVer = New System.Windows.Forms.Label
        Me.grpNeiro = New System.Windows.Forms.GroupBox
        Me.rdoKoe = New System.Windows.Forms.RadioButton
        Me.rdoP6 = New System.Windows.Forms.RadioButton
        Me.rdoP5 = New System.Windows.Forms.RadioButton
        Me.rdoP4 = New System.Windows.Forms.RadioButton
        Me.rdoPiano = New System.Windows.Forms.RadioButton
        Me.rdoP3 = New System.Windows.Forms.RadioButton
        Me.rdoP2 = New System.Windows.Forms.RadioButton
        Me.rdoP1 = New System.Windows.Forms.RadioButton
        Me.grpCyoshi = New System.Windows.Forms.GroupBox
        Me.rdoNi = New System.Windows.Forms.RadioButton
        Me.rdoHn = New System.Windows.Forms.RadioButton
        Me.rdoSan = New System.Windows.Forms.RadioButton
        Me.rdoIchi = New System.Windows.Forms.RadioButton
        Me.rtxtKnkns = New System.Windows.Forms.RichTextBox
        Me.btnClr = New System.Windows.Forms.Button
        Me.btnPlay = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.tmrPlay = New System.Windows.Forms.Timer(Me.components)
        Me.cbxRenzoku = New System.Windows.Forms.CheckBox
        Me.rtxLog = New System.Windows.Forms.RichTextBox
        Me.lblCpy = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnLoad = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.grpTempo = New System.Windows.Forms.GroupBox
        Me.lblTH = New System.Windows.Forms.Label
        Me.lblTC = New System.Windows.Forms.Label
        Me.lblTO = New System.Windows.Forms.Label
        Me.trcbTemp = New System.Windows.Forms.TrackBar
        Me.pnlEnso = New System.Windows.Forms.Panel
        Me.btnGerouS = New System.Windows.Forms.Button
        Me.btnSitiS = New System.Windows.Forms.Button
        Me.btnRokuF = New System.Windows.Forms.Button
        Me.btnGoF = New System.Windows.Forms.Button
        Me.btnChuuF = New System.Windows.Forms.Button
        Me.btnJyouF = New System.Windows.Forms.Button
        Me.btnRouF = New System.Windows.Forms.Button
        Me.btnOtuF = New System.Windows.Forms.Button
        Me.btnNasi = New System.Windows.Forms.Button
        Me.btnSyakuS = New System.Windows.Forms.Button
        Me.btnHachi = New System.Windows.Forms.Button
        Me.btnSiti = New System.Windows.Forms.Button
        Me.btnRoku = New System.Windows.Forms.Button
        Me.btnGo = New System.Windows.Forms.Button
        Me.btnSyaku = New System.Windows.Forms.Button
        Me.btnChuu = New System.Windows.Forms.Button
        Me.btnJyou = New System.Windows.Forms.Button
        Me.btnGerou = New System.Windows.Forms.Button
        Me.btnRou = New System.Windows.Forms.Button
        Me.btnOtu = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblUjiru = New System.Windows.Forms.Label
        Me.btnKou = New System.Windows.Forms.Button
        Me.btnSi = New System.Windows.Forms.Button
        Me.btnAi = New System.Windows.Forms.Button
        Me.lblNjiru = New System.Windows.Forms.Label
        Me.lblMjiru = New System.Windows.Forms.Label
        Me.grpKyJyk = New System.Windows.Forms.GroupBox
        Me.lblFutu = New System.Windows.Forms.Label
        Me.lblKyo = New System.Windows.Forms.Label
        Me.lblJyak = New System.Windows.Forms.Label
        Me.trcbKyJyk = New System.Windows.Forms.TrackBar
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnPause = New System.Windows.Forms.Button
        Me.pnlDisp = New System.Windows.Forms.Panel
        Me.lblNote11 = New System.Windows.Forms.Label
        Me.lblNote10 = New System.Windows.Forms.Label
        Me.lblNote09 = New System.Windows.Forms.Label
        Me.lblNote08 = New System.Windows.Forms.Label
        Me.lblNote07 = New System.Windows.Forms.Label
        Me.lblNote06 = New System.Windows.Forms.Label
        Me.lblNote05 = New System.Windows.Forms.Label
        Me.lblNote04 = New System.Windows.Forms.Label
        Me.lblNote03 = New System.Windows.Forms.Label
        Me.lblNote02 = New System.Windows.Forms.Label
        Me.lblNote01 = New System.Windows.Forms.Label
        Me.lblNote00 = New System.Windows.Forms.Label
        Me.pctTitle = New System.Windows.Forms.PictureBox
        Me.txtNeiro = New System.Windows.Forms.TextBox
        Me.btnNeiro = New System.Windows.Forms.Button
        Me.grpOntei = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblKeyD05 = New System.Windows.Forms.Label
        Me.lblKey0 = New System.Windows.Forms.Label
        Me.lblKeyU05 = New System.Windows.Forms.Label
        Me.lblKeyU10 = New System.Windows.Forms.Label
        Me.trcbKey = New System.Windows.Forms.TrackBar
        Me.btnItvChng = New System.Windows.Forms.Button
        Me.btnMdGen = New System.Windows.Forms.Button
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.grpNeiro.SuspendLayout()
        Me.grpCyoshi.SuspendLayout()
        Me.grpTempo.SuspendLayout()
        CType(Me.trcbTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEnso.SuspendLayout()
        Me.grpKyJyk.SuspendLayout()
        CType(Me.trcbKyJyk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisp.SuspendLayout()
        CType(Me.pctTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOntei.SuspendLayout()
        CType(Me.trcbKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(600, 456)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(40, 40)
        Me.btnEnd.TabIndex = 99
        Me.btnEnd.Text = "終了"
        '
        'lblVer
        '
        Me.lblVer.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVer.Location = New System.Drawing.Point(536, 8)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(104, 16)
        Me.lblVer.TabIndex = 524
        Me.lblVer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpNeiro
        '
        Me.grpNeiro.BackColor = System.Drawing.SystemColors.Control
        Me.grpNeiro.Controls.Add(Me.rdoKoe)
        Me.grpNeiro.Controls.Add(Me.rdoP6)
        Me.grpNeiro.Controls.Add(Me.rdoP5)
        Me.grpNeiro.Controls.Add(Me.rdoP4)
        Me.grpNeiro.Controls.Add(Me.rdoPiano)
        Me.grpNeiro.Controls.Add(Me.rdoP3)
        Me.grpNeiro.Controls.Add(Me.rdoP2)
        Me.grpNeiro.Controls.Add(Me.rdoP1)
        Me.grpNeiro.Location = New System.Drawing.Point(304, 48)
        Me.grpNeiro.Name = "grpNeiro"
        Me.grpNeiro.Size = New System.Drawing.Size(336, 64)
        Me.grpNeiro.TabIndex = 8
        Me.grpNeiro.TabStop = False
        Me.grpNeiro.Text = "音色"
        '
        'rdoKoe
        '
        Me.rdoKoe.Location = New System.Drawing.Point(176, 32)
        Me.rdoKoe.Name = "rdoKoe"
        Me.rdoKoe.Size = New System.Drawing.Size(72, 16)
        Me.rdoKoe.TabIndex = 15
        Me.rdoKoe.TabStop = True
        Me.rdoKoe.Text = "声"
        '
        'rdoP6
        '
        Me.rdoP6.Location = New System.Drawing.Point(96, 32)
        Me.rdoP6.Name = "rdoP6"
        Me.rdoP6.Size = New System.Drawing.Size(72, 16)
        Me.rdoP6.TabIndex = 14
        Me.rdoP6.TabStop = True
        Me.rdoP6.Text = "パターン６"
        '
        'rdoP5
        '
        Me.rdoP5.Location = New System.Drawing.Point(16, 32)
        Me.rdoP5.Name = "rdoP5"
        Me.rdoP5.Size = New System.Drawing.Size(72, 16)
        Me.rdoP5.TabIndex = 13
        Me.rdoP5.TabStop = True
        Me.rdoP5.Text = "パターン５"
        '
        'rdoP4
        '
        Me.rdoP4.Location = New System.Drawing.Point(256, 16)
        Me.rdoP4.Name = "rdoP4"
        Me.rdoP4.Size = New System.Drawing.Size(72, 16)
        Me.rdoP4.TabIndex = 12
        Me.rdoP4.TabStop = True
        Me.rdoP4.Text = "パターン４"
        '
        'rdoPiano
        '
        Me.rdoPiano.Location = New System.Drawing.Point(256, 32)
        Me.rdoPiano.Name = "rdoPiano"
        Me.rdoPiano.Size = New System.Drawing.Size(56, 16)
        Me.rdoPiano.TabIndex = 16
        Me.rdoPiano.TabStop = True
        Me.rdoPiano.Text = "ピアノ"
        '
        'rdoP3
        '
        Me.rdoP3.Location = New System.Drawing.Point(176, 16)
        Me.rdoP3.Name = "rdoP3"
        Me.rdoP3.Size = New System.Drawing.Size(72, 16)
        Me.rdoP3.TabIndex = 11
        Me.rdoP3.TabStop = True
        Me.rdoP3.Text = "パターン３"
        '
        'rdoP2
        '
        Me.rdoP2.Location = New System.Drawing.Point(96, 16)
        Me.rdoP2.Name = "rdoP2"
        Me.rdoP2.Size = New System.Drawing.Size(72, 16)
        Me.rdoP2.TabIndex = 10
        Me.rdoP2.TabStop = True
        Me.rdoP2.Text = "パターン２"
        '
        'rdoP1
        '
        Me.rdoP1.Checked = True
        Me.rdoP1.Location = New System.Drawing.Point(16, 16)
        Me.rdoP1.Name = "rdoP1"
        Me.rdoP1.Size = New System.Drawing.Size(72, 16)
        Me.rdoP1.TabIndex = 9
        Me.rdoP1.TabStop = True
        Me.rdoP1.Text = "パターン１"
        '
        'grpCyoshi
        '
        Me.grpCyoshi.BackColor = System.Drawing.SystemColors.Control
        Me.grpCyoshi.Controls.Add(Me.rdoNi)
        Me.grpCyoshi.Controls.Add(Me.rdoHn)
        Me.grpCyoshi.Controls.Add(Me.rdoSan)
        Me.grpCyoshi.Controls.Add(Me.rdoIchi)
        Me.grpCyoshi.Location = New System.Drawing.Point(16, 48)
        Me.grpCyoshi.Name = "grpCyoshi"
        Me.grpCyoshi.Size = New System.Drawing.Size(88, 96)
        Me.grpCyoshi.TabIndex = 1
        Me.grpCyoshi.TabStop = False
        Me.grpCyoshi.Text = "調子"
        '
        'rdoNi
        '
        Me.rdoNi.Location = New System.Drawing.Point(16, 32)
        Me.rdoNi.Name = "rdoNi"
        Me.rdoNi.Size = New System.Drawing.Size(48, 16)
        Me.rdoNi.TabIndex = 3
        Me.rdoNi.TabStop = True
        Me.rdoNi.Text = "二揚"
        '
        'rdoHn
        '
        Me.rdoHn.Checked = True
        Me.rdoHn.Location = New System.Drawing.Point(16, 16)
        Me.rdoHn.Name = "rdoHn"
        Me.rdoHn.Size = New System.Drawing.Size(64, 16)
        Me.rdoHn.TabIndex = 2
        Me.rdoHn.TabStop = True
        Me.rdoHn.Text = "本調子"
        '
        'rdoSan
        '
        Me.rdoSan.Location = New System.Drawing.Point(16, 48)
        Me.rdoSan.Name = "rdoSan"
        Me.rdoSan.Size = New System.Drawing.Size(64, 16)
        Me.rdoSan.TabIndex = 4
        Me.rdoSan.TabStop = True
        Me.rdoSan.Text = "三下げ"
        '
        'rdoIchi
        '
        Me.rdoIchi.Location = New System.Drawing.Point(16, 64)
        Me.rdoIchi.Name = "rdoIchi"
        Me.rdoIchi.Size = New System.Drawing.Size(48, 16)
        Me.rdoIchi.TabIndex = 5
        Me.rdoIchi.TabStop = True
        Me.rdoIchi.Text = "一揚"
        '
        'rtxtKnkns
        '
        Me.rtxtKnkns.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rtxtKnkns.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rtxtKnkns.Location = New System.Drawing.Point(16, 296)
        Me.rtxtKnkns.Name = "rtxtKnkns"
        Me.rtxtKnkns.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedHorizontal
        Me.rtxtKnkns.Size = New System.Drawing.Size(576, 40)
        Me.rtxtKnkns.TabIndex = 17
        Me.rtxtKnkns.Text = ""
        Me.rtxtKnkns.WordWrap = False
        '
        'btnClr
        '
        Me.btnClr.Location = New System.Drawing.Point(536, 360)
        Me.btnClr.Name = "btnClr"
        Me.btnClr.Size = New System.Drawing.Size(56, 24)
        Me.btnClr.TabIndex = 26
        Me.btnClr.Text = "クリア"
        '
        'btnPlay
        '
        Me.btnPlay.Location = New System.Drawing.Point(424, 392)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(64, 24)
        Me.btnPlay.TabIndex = 28
        Me.btnPlay.Text = "再生<F1>"
        '
        'btnStop
        '
        Me.btnStop.Enabled = False
        Me.btnStop.Location = New System.Drawing.Point(576, 392)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(64, 24)
        Me.btnStop.TabIndex = 30
        Me.btnStop.Text = "停止<F3>"
        '
        'tmrPlay
        '
        Me.tmrPlay.Interval = 600
        '
        'cbxRenzoku
        '
        Me.cbxRenzoku.Location = New System.Drawing.Point(488, 336)
        Me.cbxRenzoku.Name = "cbxRenzoku"
        Me.cbxRenzoku.Size = New System.Drawing.Size(112, 16)
        Me.cbxRenzoku.TabIndex = 19
        Me.cbxRenzoku.Text = "繰り返し再生する"
        '
        'rtxLog
        '
        Me.rtxLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rtxLog.Location = New System.Drawing.Point(16, 424)
        Me.rtxLog.Name = "rtxLog"
        Me.rtxLog.ReadOnly = True
        Me.rtxLog.Size = New System.Drawing.Size(576, 72)
        Me.rtxLog.TabIndex = 31
        Me.rtxLog.TabStop = False
        Me.rtxLog.Text = ""
        Me.rtxLog.WordWrap = False
        '
        'lblCpy
        '
        Me.lblCpy.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCpy.Location = New System.Drawing.Point(16, 496)
        Me.lblCpy.Name = "lblCpy"
        Me.lblCpy.Size = New System.Drawing.Size(216, 16)
        Me.lblCpy.TabIndex = 525
        Me.lblCpy.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "工工四ファイルを開く"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "txt"
        Me.SaveFileDialog1.Title = "工工四ファイル保存"
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(424, 360)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(56, 24)
        Me.btnLoad.TabIndex = 24
        Me.btnLoad.Text = "読込み"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(480, 360)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 24)
        Me.btnSave.TabIndex = 25
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'grpTempo
        '
        Me.grpTempo.Controls.Add(Me.lblTH)
        Me.grpTempo.Controls.Add(Me.lblTC)
        Me.grpTempo.Controls.Add(Me.lblTO)
        Me.grpTempo.Controls.Add(Me.trcbTemp)
        Me.grpTempo.Location = New System.Drawing.Point(16, 344)
        Me.grpTempo.Name = "grpTempo"
        Me.grpTempo.Size = New System.Drawing.Size(104, 72)
        Me.grpTempo.TabIndex = 20
        Me.grpTempo.TabStop = False
        Me.grpTempo.Text = "テンポ"
        '
        'lblTH
        '
        Me.lblTH.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTH.ForeColor = System.Drawing.Color.Black
        Me.lblTH.Location = New System.Drawing.Point(78, 16)
        Me.lblTH.Name = "lblTH"
        Me.lblTH.Size = New System.Drawing.Size(16, 16)
        Me.lblTH.TabIndex = 94
        Me.lblTH.Text = "早"
        '
        'lblTC
        '
        Me.lblTC.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTC.ForeColor = System.Drawing.Color.Black
        Me.lblTC.Location = New System.Drawing.Point(47, 16)
        Me.lblTC.Name = "lblTC"
        Me.lblTC.Size = New System.Drawing.Size(24, 16)
        Me.lblTC.TabIndex = 93
        Me.lblTC.Text = "中"
        '
        'lblTO
        '
        Me.lblTO.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTO.ForeColor = System.Drawing.Color.Black
        Me.lblTO.Location = New System.Drawing.Point(16, 16)
        Me.lblTO.Name = "lblTO"
        Me.lblTO.Size = New System.Drawing.Size(24, 16)
        Me.lblTO.TabIndex = 92
        Me.lblTO.Text = "遅"
        '
        'trcbTemp
        '
        Me.trcbTemp.LargeChange = 1
        Me.trcbTemp.Location = New System.Drawing.Point(8, 24)
        Me.trcbTemp.Maximum = 9
        Me.trcbTemp.Minimum = 1
        Me.trcbTemp.Name = "trcbTemp"
        Me.trcbTemp.Size = New System.Drawing.Size(88, 42)
        Me.trcbTemp.TabIndex = 21
        Me.trcbTemp.Value = 5
        '
        'pnlEnso
        '
        Me.pnlEnso.BackColor = System.Drawing.Color.Gray
        Me.pnlEnso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEnso.Controls.Add(Me.btnGerouS)
        Me.pnlEnso.Controls.Add(Me.btnSitiS)
        Me.pnlEnso.Controls.Add(Me.btnRokuF)
        Me.pnlEnso.Controls.Add(Me.btnGoF)
        Me.pnlEnso.Controls.Add(Me.btnChuuF)
        Me.pnlEnso.Controls.Add(Me.btnJyouF)
        Me.pnlEnso.Controls.Add(Me.btnRouF)
        Me.pnlEnso.Controls.Add(Me.btnOtuF)
        Me.pnlEnso.Controls.Add(Me.btnNasi)
        Me.pnlEnso.Controls.Add(Me.btnSyakuS)
        Me.pnlEnso.Controls.Add(Me.btnHachi)
        Me.pnlEnso.Controls.Add(Me.btnSiti)
        Me.pnlEnso.Controls.Add(Me.btnRoku)
        Me.pnlEnso.Controls.Add(Me.btnGo)
        Me.pnlEnso.Controls.Add(Me.btnSyaku)
        Me.pnlEnso.Controls.Add(Me.btnChuu)
        Me.pnlEnso.Controls.Add(Me.btnJyou)
        Me.pnlEnso.Controls.Add(Me.btnGerou)
        Me.pnlEnso.Controls.Add(Me.btnRou)
        Me.pnlEnso.Controls.Add(Me.btnOtu)
        Me.pnlEnso.Controls.Add(Me.Label1)
        Me.pnlEnso.Controls.Add(Me.lblUjiru)
        Me.pnlEnso.Controls.Add(Me.btnKou)
        Me.pnlEnso.Controls.Add(Me.btnSi)
        Me.pnlEnso.Controls.Add(Me.btnAi)
        Me.pnlEnso.Controls.Add(Me.lblNjiru)
        Me.pnlEnso.Controls.Add(Me.lblMjiru)
        Me.pnlEnso.Location = New System.Drawing.Point(16, 152)
        Me.pnlEnso.Name = "pnlEnso"
        Me.pnlEnso.Size = New System.Drawing.Size(624, 136)
        Me.pnlEnso.TabIndex = 506
        '
        'btnGerouS
        '
        Me.btnGerouS.BackColor = System.Drawing.Color.Silver
        Me.btnGerouS.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGerouS.Location = New System.Drawing.Point(440, 88)
        Me.btnGerouS.Name = "btnGerouS"
        Me.btnGerouS.Size = New System.Drawing.Size(40, 32)
        Me.btnGerouS.TabIndex = 223
        Me.btnGerouS.TabStop = False
        Me.btnGerouS.Text = "　　(&.)"
        Me.btnGerouS.UseVisualStyleBackColor = False
        '
        'btnSitiS
        '
        Me.btnSitiS.BackColor = System.Drawing.Color.Silver
        Me.btnSitiS.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSitiS.Location = New System.Drawing.Point(440, 8)
        Me.btnSitiS.Name = "btnSitiS"
        Me.btnSitiS.Size = New System.Drawing.Size(40, 32)
        Me.btnSitiS.TabIndex = 207
        Me.btnSitiS.TabStop = False
        Me.btnSitiS.Text = "　　(&P)"
        Me.btnSitiS.UseVisualStyleBackColor = False
        '
        'btnRokuF
        '
        Me.btnRokuF.BackColor = System.Drawing.Color.Silver
        Me.btnRokuF.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRokuF.Location = New System.Drawing.Point(224, 8)
        Me.btnRokuF.Name = "btnRokuF"
        Me.btnRokuF.Size = New System.Drawing.Size(40, 32)
        Me.btnRokuF.TabIndex = 204
        Me.btnRokuF.TabStop = False
        Me.btnRokuF.Text = "　　(&U)"
        Me.btnRokuF.UseVisualStyleBackColor = False
        '
        'btnGoF
        '
        Me.btnGoF.BackColor = System.Drawing.Color.Silver
        Me.btnGoF.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGoF.Location = New System.Drawing.Point(96, 8)
        Me.btnGoF.Name = "btnGoF"
        Me.btnGoF.Size = New System.Drawing.Size(40, 32)
        Me.btnGoF.TabIndex = 202
        Me.btnGoF.TabStop = False
        Me.btnGoF.Text = "　　(&T)"
        Me.btnGoF.UseVisualStyleBackColor = False
        '
        'btnChuuF
        '
        Me.btnChuuF.BackColor = System.Drawing.Color.Silver
        Me.btnChuuF.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChuuF.Location = New System.Drawing.Point(224, 48)
        Me.btnChuuF.Name = "btnChuuF"
        Me.btnChuuF.Size = New System.Drawing.Size(40, 32)
        Me.btnChuuF.TabIndex = 212
        Me.btnChuuF.TabStop = False
        Me.btnChuuF.Text = "　　(&J)"
        Me.btnChuuF.UseVisualStyleBackColor = False
        '
        'btnJyouF
        '
        Me.btnJyouF.BackColor = System.Drawing.Color.Silver
        Me.btnJyouF.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJyouF.Location = New System.Drawing.Point(96, 48)
        Me.btnJyouF.Name = "btnJyouF"
        Me.btnJyouF.Size = New System.Drawing.Size(40, 32)
        Me.btnJyouF.TabIndex = 210
        Me.btnJyouF.TabStop = False
        Me.btnJyouF.Text = "　　(&G)"
        Me.btnJyouF.UseVisualStyleBackColor = False
        '
        'btnRouF
        '
        Me.btnRouF.BackColor = System.Drawing.Color.Silver
        Me.btnRouF.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRouF.Location = New System.Drawing.Point(224, 88)
        Me.btnRouF.Name = "btnRouF"
        Me.btnRouF.Size = New System.Drawing.Size(40, 32)
        Me.btnRouF.TabIndex = 220
        Me.btnRouF.TabStop = False
        Me.btnRouF.Text = "　　(&N)"
        Me.btnRouF.UseVisualStyleBackColor = False
        '
        'btnOtuF
        '
        Me.btnOtuF.BackColor = System.Drawing.Color.Silver
        Me.btnOtuF.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOtuF.Location = New System.Drawing.Point(96, 88)
        Me.btnOtuF.Name = "btnOtuF"
        Me.btnOtuF.Size = New System.Drawing.Size(40, 32)
        Me.btnOtuF.TabIndex = 218
        Me.btnOtuF.TabStop = False
        Me.btnOtuF.Text = "　　(&V)"
        Me.btnOtuF.UseVisualStyleBackColor = False
        '
        'btnNasi
        '
        Me.btnNasi.BackColor = System.Drawing.Color.Silver
        Me.btnNasi.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNasi.Location = New System.Drawing.Point(568, 96)
        Me.btnNasi.Name = "btnNasi"
        Me.btnNasi.Size = New System.Drawing.Size(40, 32)
        Me.btnNasi.TabIndex = 224
        Me.btnNasi.TabStop = False
        Me.btnNasi.Text = "○(&Z)"
        Me.btnNasi.UseVisualStyleBackColor = False
        '
        'btnSyakuS
        '
        Me.btnSyakuS.BackColor = System.Drawing.Color.Silver
        Me.btnSyakuS.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSyakuS.Location = New System.Drawing.Point(440, 48)
        Me.btnSyakuS.Name = "btnSyakuS"
        Me.btnSyakuS.Size = New System.Drawing.Size(40, 32)
        Me.btnSyakuS.TabIndex = 215
        Me.btnSyakuS.TabStop = False
        Me.btnSyakuS.Text = "尺(&;)"
        Me.btnSyakuS.UseVisualStyleBackColor = False
        '
        'btnHachi
        '
        Me.btnHachi.BackColor = System.Drawing.Color.Silver
        Me.btnHachi.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHachi.Location = New System.Drawing.Point(504, 8)
        Me.btnHachi.Name = "btnHachi"
        Me.btnHachi.Size = New System.Drawing.Size(40, 32)
        Me.btnHachi.TabIndex = 208
        Me.btnHachi.TabStop = False
        Me.btnHachi.Text = "八(&@)"
        Me.btnHachi.UseVisualStyleBackColor = False
        '
        'btnSiti
        '
        Me.btnSiti.BackColor = System.Drawing.Color.Silver
        Me.btnSiti.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSiti.Location = New System.Drawing.Point(376, 8)
        Me.btnSiti.Name = "btnSiti"
        Me.btnSiti.Size = New System.Drawing.Size(40, 32)
        Me.btnSiti.TabIndex = 206
        Me.btnSiti.TabStop = False
        Me.btnSiti.Text = "七(&O)"
        Me.btnSiti.UseVisualStyleBackColor = False
        '
        'btnRoku
        '
        Me.btnRoku.BackColor = System.Drawing.Color.Silver
        Me.btnRoku.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRoku.Location = New System.Drawing.Point(288, 8)
        Me.btnRoku.Name = "btnRoku"
        Me.btnRoku.Size = New System.Drawing.Size(40, 32)
        Me.btnRoku.TabIndex = 205
        Me.btnRoku.TabStop = False
        Me.btnRoku.Text = "六(&I)"
        Me.btnRoku.UseVisualStyleBackColor = False
        '
        'btnGo
        '
        Me.btnGo.BackColor = System.Drawing.Color.Silver
        Me.btnGo.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGo.Location = New System.Drawing.Point(160, 8)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(40, 32)
        Me.btnGo.TabIndex = 203
        Me.btnGo.TabStop = False
        Me.btnGo.Text = "五(&Y)"
        Me.btnGo.UseVisualStyleBackColor = False
        '
        'btnSyaku
        '
        Me.btnSyaku.BackColor = System.Drawing.Color.Silver
        Me.btnSyaku.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSyaku.Location = New System.Drawing.Point(376, 48)
        Me.btnSyaku.Name = "btnSyaku"
        Me.btnSyaku.Size = New System.Drawing.Size(40, 32)
        Me.btnSyaku.TabIndex = 214
        Me.btnSyaku.TabStop = False
        Me.btnSyaku.Text = "尺(&L)"
        Me.btnSyaku.UseVisualStyleBackColor = False
        '
        'btnChuu
        '
        Me.btnChuu.BackColor = System.Drawing.Color.Silver
        Me.btnChuu.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChuu.Location = New System.Drawing.Point(288, 48)
        Me.btnChuu.Name = "btnChuu"
        Me.btnChuu.Size = New System.Drawing.Size(40, 32)
        Me.btnChuu.TabIndex = 213
        Me.btnChuu.TabStop = False
        Me.btnChuu.Text = "中(&K)"
        Me.btnChuu.UseVisualStyleBackColor = False
        '
        'btnJyou
        '
        Me.btnJyou.BackColor = System.Drawing.Color.Silver
        Me.btnJyou.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJyou.Location = New System.Drawing.Point(160, 48)
        Me.btnJyou.Name = "btnJyou"
        Me.btnJyou.Size = New System.Drawing.Size(40, 32)
        Me.btnJyou.TabIndex = 211
        Me.btnJyou.TabStop = False
        Me.btnJyou.Text = "上(&H)"
        Me.btnJyou.UseVisualStyleBackColor = False
        '
        'btnGerou
        '
        Me.btnGerou.BackColor = System.Drawing.Color.Silver
        Me.btnGerou.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGerou.Location = New System.Drawing.Point(376, 88)
        Me.btnGerou.Name = "btnGerou"
        Me.btnGerou.Size = New System.Drawing.Size(40, 32)
        Me.btnGerou.TabIndex = 222
        Me.btnGerou.TabStop = False
        Me.btnGerou.Text = "下老(&,)"
        Me.btnGerou.UseVisualStyleBackColor = False
        '
        'btnRou
        '
        Me.btnRou.BackColor = System.Drawing.Color.Silver
        Me.btnRou.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRou.Location = New System.Drawing.Point(288, 88)
        Me.btnRou.Name = "btnRou"
        Me.btnRou.Size = New System.Drawing.Size(40, 32)
        Me.btnRou.TabIndex = 221
        Me.btnRou.TabStop = False
        Me.btnRou.Text = "老(&M)"
        Me.btnRou.UseVisualStyleBackColor = False
        '
        'btnOtu
        '
        Me.btnOtu.BackColor = System.Drawing.Color.Silver
        Me.btnOtu.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOtu.Location = New System.Drawing.Point(160, 88)
        Me.btnOtu.Name = "btnOtu"
        Me.btnOtu.Size = New System.Drawing.Size(40, 32)
        Me.btnOtu.TabIndex = 219
        Me.btnOtu.TabStop = False
        Me.btnOtu.Text = "乙(&B)"
        Me.btnOtu.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(72, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(8, 112)
        Me.Label1.TabIndex = 510
        '
        'lblUjiru
        '
        Me.lblUjiru.BackColor = System.Drawing.Color.Yellow
        Me.lblUjiru.Location = New System.Drawing.Point(56, 98)
        Me.lblUjiru.Name = "lblUjiru"
        Me.lblUjiru.Size = New System.Drawing.Size(504, 6)
        Me.lblUjiru.TabIndex = 509
        '
        'btnKou
        '
        Me.btnKou.BackColor = System.Drawing.Color.Silver
        Me.btnKou.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKou.Location = New System.Drawing.Point(16, 8)
        Me.btnKou.Name = "btnKou"
        Me.btnKou.Size = New System.Drawing.Size(40, 32)
        Me.btnKou.TabIndex = 201
        Me.btnKou.TabStop = False
        Me.btnKou.Text = "工(&R)"
        Me.btnKou.UseVisualStyleBackColor = False
        '
        'btnSi
        '
        Me.btnSi.BackColor = System.Drawing.Color.Silver
        Me.btnSi.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSi.Location = New System.Drawing.Point(16, 48)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.Size = New System.Drawing.Size(40, 32)
        Me.btnSi.TabIndex = 209
        Me.btnSi.TabStop = False
        Me.btnSi.Text = "四(&F)"
        Me.btnSi.UseVisualStyleBackColor = False
        '
        'btnAi
        '
        Me.btnAi.BackColor = System.Drawing.Color.Silver
        Me.btnAi.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAi.Location = New System.Drawing.Point(16, 88)
        Me.btnAi.Name = "btnAi"
        Me.btnAi.Size = New System.Drawing.Size(40, 32)
        Me.btnAi.TabIndex = 216
        Me.btnAi.TabStop = False
        Me.btnAi.Text = "合(&C)"
        Me.btnAi.UseVisualStyleBackColor = False
        '
        'lblNjiru
        '
        Me.lblNjiru.BackColor = System.Drawing.Color.Yellow
        Me.lblNjiru.Location = New System.Drawing.Point(56, 58)
        Me.lblNjiru.Name = "lblNjiru"
        Me.lblNjiru.Size = New System.Drawing.Size(504, 5)
        Me.lblNjiru.TabIndex = 508
        '
        'lblMjiru
        '
        Me.lblMjiru.BackColor = System.Drawing.Color.Yellow
        Me.lblMjiru.Location = New System.Drawing.Point(56, 18)
        Me.lblMjiru.Name = "lblMjiru"
        Me.lblMjiru.Size = New System.Drawing.Size(504, 4)
        Me.lblMjiru.TabIndex = 507
        '
        'grpKyJyk
        '
        Me.grpKyJyk.Controls.Add(Me.lblFutu)
        Me.grpKyJyk.Controls.Add(Me.lblKyo)
        Me.grpKyJyk.Controls.Add(Me.lblJyak)
        Me.grpKyJyk.Controls.Add(Me.trcbKyJyk)
        Me.grpKyJyk.Location = New System.Drawing.Point(120, 344)
        Me.grpKyJyk.Name = "grpKyJyk"
        Me.grpKyJyk.Size = New System.Drawing.Size(88, 72)
        Me.grpKyJyk.TabIndex = 22
        Me.grpKyJyk.TabStop = False
        Me.grpKyJyk.Text = "音の強弱"
        '
        'lblFutu
        '
        Me.lblFutu.AutoSize = True
        Me.lblFutu.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFutu.Location = New System.Drawing.Point(32, 16)
        Me.lblFutu.Name = "lblFutu"
        Me.lblFutu.Size = New System.Drawing.Size(27, 11)
        Me.lblFutu.TabIndex = 1
        Me.lblFutu.Text = "普通"
        '
        'lblKyo
        '
        Me.lblKyo.AutoSize = True
        Me.lblKyo.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyo.Location = New System.Drawing.Point(64, 16)
        Me.lblKyo.Name = "lblKyo"
        Me.lblKyo.Size = New System.Drawing.Size(16, 11)
        Me.lblKyo.TabIndex = 1
        Me.lblKyo.Text = "強"
        '
        'lblJyak
        '
        Me.lblJyak.AutoSize = True
        Me.lblJyak.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJyak.Location = New System.Drawing.Point(9, 16)
        Me.lblJyak.Name = "lblJyak"
        Me.lblJyak.Size = New System.Drawing.Size(16, 11)
        Me.lblJyak.TabIndex = 1
        Me.lblJyak.Text = "弱"
        '
        'trcbKyJyk
        '
        Me.trcbKyJyk.LargeChange = 1
        Me.trcbKyJyk.Location = New System.Drawing.Point(8, 24)
        Me.trcbKyJyk.Maximum = 5
        Me.trcbKyJyk.Minimum = 1
        Me.trcbKyJyk.Name = "trcbKyJyk"
        Me.trcbKyJyk.Size = New System.Drawing.Size(72, 42)
        Me.trcbKyJyk.TabIndex = 23
        Me.trcbKyJyk.Value = 3
        '
        'btnUndo
        '
        Me.btnUndo.Enabled = False
        Me.btnUndo.Location = New System.Drawing.Point(592, 360)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(48, 24)
        Me.btnUndo.TabIndex = 27
        Me.btnUndo.Text = "UNDO"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnPause
        '
        Me.btnPause.Enabled = False
        Me.btnPause.Location = New System.Drawing.Point(488, 392)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(88, 24)
        Me.btnPause.TabIndex = 29
        Me.btnPause.Text = "一時停止<F2>"
        Me.btnPause.UseVisualStyleBackColor = True
        '
        'pnlDisp
        '
        Me.pnlDisp.BackColor = System.Drawing.Color.Black
        Me.pnlDisp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisp.Controls.Add(Me.lblNote11)
        Me.pnlDisp.Controls.Add(Me.lblNote10)
        Me.pnlDisp.Controls.Add(Me.lblNote09)
        Me.pnlDisp.Controls.Add(Me.lblNote08)
        Me.pnlDisp.Controls.Add(Me.lblNote07)
        Me.pnlDisp.Controls.Add(Me.lblNote06)
        Me.pnlDisp.Controls.Add(Me.lblNote05)
        Me.pnlDisp.Controls.Add(Me.lblNote04)
        Me.pnlDisp.Controls.Add(Me.lblNote03)
        Me.pnlDisp.Controls.Add(Me.lblNote02)
        Me.pnlDisp.Controls.Add(Me.lblNote01)
        Me.pnlDisp.Controls.Add(Me.lblNote00)
        Me.pnlDisp.Location = New System.Drawing.Point(216, 344)
        Me.pnlDisp.Name = "pnlDisp"
        Me.pnlDisp.Size = New System.Drawing.Size(200, 72)
        Me.pnlDisp.TabIndex = 511
        '
        'lblNote11
        '
        Me.lblNote11.AutoSize = True
        Me.lblNote11.BackColor = System.Drawing.Color.Black
        Me.lblNote11.ForeColor = System.Drawing.Color.Lime
        Me.lblNote11.Location = New System.Drawing.Point(176, 48)
        Me.lblNote11.Name = "lblNote11"
        Me.lblNote11.Size = New System.Drawing.Size(17, 12)
        Me.lblNote11.TabIndex = 523
        Me.lblNote11.Text = "■"
        Me.lblNote11.Visible = False
        '
        'lblNote10
        '
        Me.lblNote10.AutoSize = True
        Me.lblNote10.BackColor = System.Drawing.Color.Black
        Me.lblNote10.ForeColor = System.Drawing.Color.Lime
        Me.lblNote10.Location = New System.Drawing.Point(160, 48)
        Me.lblNote10.Name = "lblNote10"
        Me.lblNote10.Size = New System.Drawing.Size(17, 12)
        Me.lblNote10.TabIndex = 522
        Me.lblNote10.Text = "■"
        Me.lblNote10.Visible = False
        '
        'lblNote09
        '
        Me.lblNote09.AutoSize = True
        Me.lblNote09.BackColor = System.Drawing.Color.Black
        Me.lblNote09.ForeColor = System.Drawing.Color.Lime
        Me.lblNote09.Location = New System.Drawing.Point(144, 48)
        Me.lblNote09.Name = "lblNote09"
        Me.lblNote09.Size = New System.Drawing.Size(17, 12)
        Me.lblNote09.TabIndex = 521
        Me.lblNote09.Text = "■"
        Me.lblNote09.Visible = False
        '
        'lblNote08
        '
        Me.lblNote08.AutoSize = True
        Me.lblNote08.BackColor = System.Drawing.Color.Black
        Me.lblNote08.ForeColor = System.Drawing.Color.Lime
        Me.lblNote08.Location = New System.Drawing.Point(128, 48)
        Me.lblNote08.Name = "lblNote08"
        Me.lblNote08.Size = New System.Drawing.Size(17, 12)
        Me.lblNote08.TabIndex = 520
        Me.lblNote08.Text = "■"
        Me.lblNote08.Visible = False
        '
        'lblNote07
        '
        Me.lblNote07.AutoSize = True
        Me.lblNote07.BackColor = System.Drawing.Color.Black
        Me.lblNote07.ForeColor = System.Drawing.Color.Lime
        Me.lblNote07.Location = New System.Drawing.Point(112, 48)
        Me.lblNote07.Name = "lblNote07"
        Me.lblNote07.Size = New System.Drawing.Size(17, 12)
        Me.lblNote07.TabIndex = 519
        Me.lblNote07.Text = "■"
        Me.lblNote07.Visible = False
        '
        'lblNote06
        '
        Me.lblNote06.AutoSize = True
        Me.lblNote06.BackColor = System.Drawing.Color.Black
        Me.lblNote06.ForeColor = System.Drawing.Color.Lime
        Me.lblNote06.Location = New System.Drawing.Point(96, 48)
        Me.lblNote06.Name = "lblNote06"
        Me.lblNote06.Size = New System.Drawing.Size(17, 12)
        Me.lblNote06.TabIndex = 518
        Me.lblNote06.Text = "■"
        Me.lblNote06.Visible = False
        '
        'lblNote05
        '
        Me.lblNote05.AutoSize = True
        Me.lblNote05.BackColor = System.Drawing.Color.Black
        Me.lblNote05.ForeColor = System.Drawing.Color.Lime
        Me.lblNote05.Location = New System.Drawing.Point(80, 48)
        Me.lblNote05.Name = "lblNote05"
        Me.lblNote05.Size = New System.Drawing.Size(17, 12)
        Me.lblNote05.TabIndex = 517
        Me.lblNote05.Text = "■"
        Me.lblNote05.Visible = False
        '
        'lblNote04
        '
        Me.lblNote04.AutoSize = True
        Me.lblNote04.BackColor = System.Drawing.Color.Black
        Me.lblNote04.ForeColor = System.Drawing.Color.Lime
        Me.lblNote04.Location = New System.Drawing.Point(64, 48)
        Me.lblNote04.Name = "lblNote04"
        Me.lblNote04.Size = New System.Drawing.Size(17, 12)
        Me.lblNote04.TabIndex = 516
        Me.lblNote04.Text = "■"
        Me.lblNote04.Visible = False
        '
        'lblNote03
        '
        Me.lblNote03.AutoSize = True
        Me.lblNote03.BackColor = System.Drawing.Color.Black
        Me.lblNote03.ForeColor = System.Drawing.Color.Lime
        Me.lblNote03.Location = New System.Drawing.Point(48, 48)
        Me.lblNote03.Name = "lblNote03"
        Me.lblNote03.Size = New System.Drawing.Size(17, 12)
        Me.lblNote03.TabIndex = 515
        Me.lblNote03.Text = "■"
        Me.lblNote03.Visible = False
        '
        'lblNote02
        '
        Me.lblNote02.AutoSize = True
        Me.lblNote02.BackColor = System.Drawing.Color.Black
        Me.lblNote02.ForeColor = System.Drawing.Color.Lime
        Me.lblNote02.Location = New System.Drawing.Point(32, 48)
        Me.lblNote02.Name = "lblNote02"
        Me.lblNote02.Size = New System.Drawing.Size(17, 12)
        Me.lblNote02.TabIndex = 514
        Me.lblNote02.Text = "■"
        Me.lblNote02.Visible = False
        '
        'lblNote01
        '
        Me.lblNote01.AutoSize = True
        Me.lblNote01.BackColor = System.Drawing.Color.Black
        Me.lblNote01.ForeColor = System.Drawing.Color.Lime
        Me.lblNote01.Location = New System.Drawing.Point(16, 48)
        Me.lblNote01.Name = "lblNote01"
        Me.lblNote01.Size = New System.Drawing.Size(17, 12)
        Me.lblNote01.TabIndex = 513
        Me.lblNote01.Text = "■"
        Me.lblNote01.Visible = False
        '
        'lblNote00
        '
        Me.lblNote00.AutoSize = True
        Me.lblNote00.BackColor = System.Drawing.Color.Black
        Me.lblNote00.ForeColor = System.Drawing.Color.Lime
        Me.lblNote00.Location = New System.Drawing.Point(0, 48)
        Me.lblNote00.Name = "lblNote00"
        Me.lblNote00.Size = New System.Drawing.Size(17, 12)
        Me.lblNote00.TabIndex = 512
        Me.lblNote00.Text = "■"
        Me.lblNote00.Visible = False
        '
        'pctTitle
        '
        Me.pctTitle.Image = CType(resources.GetObject("pctTitle.Image"), System.Drawing.Image)
        Me.pctTitle.Location = New System.Drawing.Point(16, 8)
        Me.pctTitle.Name = "pctTitle"
        Me.pctTitle.Size = New System.Drawing.Size(392, 40)
        Me.pctTitle.TabIndex = 99
        Me.pctTitle.TabStop = False
        '
        'txtNeiro
        '
        Me.txtNeiro.Location = New System.Drawing.Point(552, 24)
        Me.txtNeiro.Name = "txtNeiro"
        Me.txtNeiro.Size = New System.Drawing.Size(32, 19)
        Me.txtNeiro.TabIndex = 100
        Me.txtNeiro.TabStop = False
        Me.txtNeiro.Visible = False
        '
        'btnNeiro
        '
        Me.btnNeiro.Location = New System.Drawing.Point(592, 24)
        Me.btnNeiro.Name = "btnNeiro"
        Me.btnNeiro.Size = New System.Drawing.Size(40, 24)
        Me.btnNeiro.TabIndex = 101
        Me.btnNeiro.TabStop = False
        Me.btnNeiro.Text = "音色"
        Me.btnNeiro.UseVisualStyleBackColor = True
        Me.btnNeiro.Visible = False
        '
        'grpOntei
        '
        Me.grpOntei.BackColor = System.Drawing.SystemColors.Control
        Me.grpOntei.Controls.Add(Me.Label2)
        Me.grpOntei.Controls.Add(Me.lblKeyD05)
        Me.grpOntei.Controls.Add(Me.lblKey0)
        Me.grpOntei.Controls.Add(Me.lblKeyU05)
        Me.grpOntei.Controls.Add(Me.lblKeyU10)
        Me.grpOntei.Controls.Add(Me.trcbKey)
        Me.grpOntei.Location = New System.Drawing.Point(112, 48)
        Me.grpOntei.Name = "grpOntei"
        Me.grpOntei.Size = New System.Drawing.Size(184, 96)
        Me.grpOntei.TabIndex = 6
        Me.grpOntei.TabStop = False
        Me.grpOntei.Text = "音程（キー）調整"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 11)
        Me.Label2.TabIndex = 505
        Me.Label2.Text = "－1.0（一音↓）"
        '
        'lblKeyD05
        '
        Me.lblKeyD05.AutoSize = True
        Me.lblKeyD05.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKeyD05.Location = New System.Drawing.Point(40, 60)
        Me.lblKeyD05.Name = "lblKeyD05"
        Me.lblKeyD05.Size = New System.Drawing.Size(95, 11)
        Me.lblKeyD05.TabIndex = 504
        Me.lblKeyD05.Text = "－0.5（半音↓）"
        '
        'lblKey0
        '
        Me.lblKey0.AutoSize = True
        Me.lblKey0.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKey0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKey0.Location = New System.Drawing.Point(40, 48)
        Me.lblKey0.Name = "lblKey0"
        Me.lblKey0.Size = New System.Drawing.Size(137, 11)
        Me.lblKey0.TabIndex = 503
        Me.lblKey0.Text = "±0.0（本調子の合=Ｃ）"
        '
        'lblKeyU05
        '
        Me.lblKeyU05.AutoSize = True
        Me.lblKeyU05.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKeyU05.Location = New System.Drawing.Point(40, 36)
        Me.lblKeyU05.Name = "lblKeyU05"
        Me.lblKeyU05.Size = New System.Drawing.Size(95, 11)
        Me.lblKeyU05.TabIndex = 502
        Me.lblKeyU05.Text = "＋0.5（半音↑）"
        '
        'lblKeyU10
        '
        Me.lblKeyU10.AutoSize = True
        Me.lblKeyU10.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKeyU10.Location = New System.Drawing.Point(40, 24)
        Me.lblKeyU10.Name = "lblKeyU10"
        Me.lblKeyU10.Size = New System.Drawing.Size(95, 11)
        Me.lblKeyU10.TabIndex = 501
        Me.lblKeyU10.Text = "＋1.0（一音↑）"
        '
        'trcbKey
        '
        Me.trcbKey.Location = New System.Drawing.Point(8, 16)
        Me.trcbKey.Maximum = 5
        Me.trcbKey.Minimum = 1
        Me.trcbKey.Name = "trcbKey"
        Me.trcbKey.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trcbKey.Size = New System.Drawing.Size(42, 72)
        Me.trcbKey.TabIndex = 7
        Me.trcbKey.Value = 3
        '
        'btnItvChng
        '
        Me.btnItvChng.Enabled = False
        Me.btnItvChng.Location = New System.Drawing.Point(600, 296)
        Me.btnItvChng.Name = "btnItvChng"
        Me.btnItvChng.Size = New System.Drawing.Size(40, 40)
        Me.btnItvChng.TabIndex = 18
        Me.btnItvChng.Text = "半拍(&A)"
        Me.btnItvChng.UseVisualStyleBackColor = True
        '
        'btnMdGen
        '
        Me.btnMdGen.Location = New System.Drawing.Point(480, 120)
        Me.btnMdGen.Name = "btnMdGen"
        Me.btnMdGen.Size = New System.Drawing.Size(160, 24)
        Me.btnMdGen.TabIndex = 526
        Me.btnMdGen.Text = "Ｍｉｄｉファイルに変換"
        Me.btnMdGen.UseVisualStyleBackColor = True
        Me.btnMdGen.Visible = False
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.DefaultExt = "mid"
        Me.SaveFileDialog2.Title = "Ｍｉｄｉファイル保存"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(655, 518)
        Me.Controls.Add(Me.btnMdGen)
        Me.Controls.Add(Me.btnItvChng)
        Me.Controls.Add(Me.grpOntei)
        Me.Controls.Add(Me.btnNeiro)
        Me.Controls.Add(Me.txtNeiro)
        Me.Controls.Add(Me.pctTitle)
        Me.Controls.Add(Me.pnlDisp)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.grpKyJyk)
        Me.Controls.Add(Me.pnlEnso)
        Me.Controls.Add(Me.grpTempo)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lblCpy)
        Me.Controls.Add(Me.rtxLog)
        Me.Controls.Add(Me.cbxRenzoku)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.btnClr)
        Me.Controls.Add(Me.rtxtKnkns)
        Me.Controls.Add(Me.grpCyoshi)
        Me.Controls.Add(Me.grpNeiro)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.btnEnd)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form1"
        Me.Text = "SanShin"
        Me.grpNeiro.ResumeLayout(False)
        Me.grpCyoshi.ResumeLayout(False)
        Me.grpTempo.ResumeLayout(False)
        Me.grpTempo.PerformLayout()
        CType(Me.trcbTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEnso.ResumeLayout(False)
        Me.grpKyJyk.ResumeLayout(False)
        Me.grpKyJyk.PerformLayout()
        CType(Me.trcbKyJyk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisp.ResumeLayout(False)
        Me.pnlDisp.PerformLayout()
        CType(Me.pctTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOntei.ResumeLayout(False)
        Me.grpOntei.PerformLayout()
        CType(Me.trcbKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents grpNeiro As System.Windows.Forms.GroupBox
    Friend WithEvents rdoP1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoP2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoP3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPiano As System.Windows.Forms.RadioButton
    Friend WithEvents grpCyoshi As System.Windows.Forms.GroupBox
    Friend WithEvents rdoHn As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNi As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIchi As System.Windows.Forms.RadioButton
    Friend WithEvents rtxtKnkns As System.Windows.Forms.RichTextBox
    Friend WithEvents btnClr As System.Windows.Forms.Button
    Friend WithEvents btnPlay As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents tmrPlay As System.Windows.Forms.Timer
    Friend WithEvents cbxRenzoku As System.Windows.Forms.CheckBox
    Friend WithEvents rtxLog As System.Windows.Forms.RichTextBox
    Friend WithEvents lblCpy As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents grpTempo As System.Windows.Forms.GroupBox
    Friend WithEvents lblTH As System.Windows.Forms.Label
    Friend WithEvents lblTC As System.Windows.Forms.Label
    Friend WithEvents lblTO As System.Windows.Forms.Label
    Friend WithEvents trcbTemp As System.Windows.Forms.TrackBar
    Friend WithEvents pnlEnso As System.Windows.Forms.Panel
    Friend WithEvents btnGerouS As System.Windows.Forms.Button
    Friend WithEvents btnSitiS As System.Windows.Forms.Button
    Friend WithEvents btnRokuF As System.Windows.Forms.Button
    Friend WithEvents btnGoF As System.Windows.Forms.Button
    Friend WithEvents btnChuuF As System.Windows.Forms.Button
    Friend WithEvents btnJyouF As System.Windows.Forms.Button
    Friend WithEvents btnRouF As System.Windows.Forms.Button
    Friend WithEvents btnOtuF As System.Windows.Forms.Button
    Friend WithEvents btnNasi As System.Windows.Forms.Button
    Friend WithEvents btnSyakuS As System.Windows.Forms.Button
    Friend WithEvents btnHachi As System.Windows.Forms.Button
    Friend WithEvents btnSiti As System.Windows.Forms.Button
    Friend WithEvents btnRoku As System.Windows.Forms.Button
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents btnSyaku As System.Windows.Forms.Button
    Friend WithEvents btnChuu As System.Windows.Forms.Button
    Friend WithEvents btnJyou As System.Windows.Forms.Button
    Friend WithEvents btnGerou As System.Windows.Forms.Button
    Friend WithEvents btnRou As System.Windows.Forms.Button
    Friend WithEvents btnOtu As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUjiru As System.Windows.Forms.Label
    Friend WithEvents btnKou As System.Windows.Forms.Button
    Friend WithEvents btnSi As System.Windows.Forms.Button
    Friend WithEvents btnAi As System.Windows.Forms.Button
    Friend WithEvents lblNjiru As System.Windows.Forms.Label
    Friend WithEvents grpKyJyk As System.Windows.Forms.GroupBox
    Friend WithEvents trcbKyJyk As System.Windows.Forms.TrackBar
    Friend WithEvents lblFutu As System.Windows.Forms.Label
    Friend WithEvents lblKyo As System.Windows.Forms.Label
    Friend WithEvents lblJyak As System.Windows.Forms.Label
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents pnlDisp As System.Windows.Forms.Panel
    Friend WithEvents lblNote00 As System.Windows.Forms.Label
    Friend WithEvents lblNote09 As System.Windows.Forms.Label
    Friend WithEvents lblNote08 As System.Windows.Forms.Label
    Friend WithEvents lblNote07 As System.Windows.Forms.Label
    Friend WithEvents lblNote06 As System.Windows.Forms.Label
    Friend WithEvents lblNote05 As System.Windows.Forms.Label
    Friend WithEvents lblNote04 As System.Windows.Forms.Label
    Friend WithEvents lblNote03 As System.Windows.Forms.Label
    Friend WithEvents lblNote02 As System.Windows.Forms.Label
    Friend WithEvents lblNote01 As System.Windows.Forms.Label
    Friend WithEvents lblNote11 As System.Windows.Forms.Label
    Friend WithEvents lblNote10 As System.Windows.Forms.Label
    Friend WithEvents pctTitle As System.Windows.Forms.PictureBox
    Friend WithEvents txtNeiro As System.Windows.Forms.TextBox
    Friend WithEvents btnNeiro As System.Windows.Forms.Button
    Friend WithEvents grpOntei As System.Windows.Forms.GroupBox
    Friend WithEvents trcbKey As System.Windows.Forms.TrackBar
    Friend WithEvents lblKeyU10 As System.Windows.Forms.Label
    Friend WithEvents lblKey0 As System.Windows.Forms.Label
    Friend WithEvents lblKeyU05 As System.Windows.Forms.Label
    Friend WithEvents lblKeyD05 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdoKoe As System.Windows.Forms.RadioButton
    Friend WithEvents rdoP6 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoP5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoP4 As System.Windows.Forms.RadioButton
    Friend WithEvents btnItvChng As System.Windows.Forms.Button
    Friend WithEvents btnMdGen As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblMjiru As System.Windows.Forms.Label

End Class
