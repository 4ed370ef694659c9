<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtComSpeed = New System.Windows.Forms.TextBox()
        Me.txtComID = New System.Windows.Forms.TextBox()
        Me.btnComSwitch = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbCatList = New System.Windows.Forms.ComboBox()
        Me.chkTracking = New System.Windows.Forms.CheckBox()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.btnChageROI = New System.Windows.Forms.Button()
        Me.chkRecog = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.radioROI2 = New System.Windows.Forms.RadioButton()
        Me.radioROI1 = New System.Windows.Forms.RadioButton()
        Me.radioROI0 = New System.Windows.Forms.RadioButton()
        Me.btnRecognize = New System.Windows.Forms.Button()
        Me.btnImgFileRead = New System.Windows.Forms.Button()
        Me.brnCapture = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtMAXIF = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNeuContext = New System.Windows.Forms.TextBox()
        Me.txtMINIF = New System.Windows.Forms.TextBox()
        Me.txtNeuCat = New System.Windows.Forms.TextBox()
        Me.txtNeuNum = New System.Windows.Forms.TextBox()
        Me.txtNeuUsed = New System.Windows.Forms.TextBox()
        Me.btnCurcorFwg = New System.Windows.Forms.Button()
        Me.btnCursorBak = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnChangeNorm = New System.Windows.Forms.Button()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtCatComment = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnChangeMode = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnForget = New System.Windows.Forms.Button()
        Me.btnLearn = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCatNum = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbCogniResult = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.timReqFile = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtComSpeed)
        Me.GroupBox1.Controls.Add(Me.txtComID)
        Me.GroupBox1.Controls.Add(Me.btnComSwitch)
        Me.GroupBox1.Location = New System.Drawing.Point(336, 408)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "シリアル通信"
        '
        'txtComSpeed
        '
        Me.txtComSpeed.Location = New System.Drawing.Point(72, 16)
        Me.txtComSpeed.Name = "txtComSpeed"
        Me.txtComSpeed.Size = New System.Drawing.Size(48, 19)
        Me.txtComSpeed.TabIndex = 5
        Me.txtComSpeed.Text = "57600"
        '
        'txtComID
        '
        Me.txtComID.Location = New System.Drawing.Point(16, 16)
        Me.txtComID.Name = "txtComID"
        Me.txtComID.Size = New System.Drawing.Size(48, 19)
        Me.txtComID.TabIndex = 4
        Me.txtComID.Text = "COM1"
        '
        'btnComSwitch
        '
        Me.btnComSwitch.Location = New System.Drawing.Point(128, 16)
        Me.btnComSwitch.Name = "btnComSwitch"
        Me.btnComSwitch.Size = New System.Drawing.Size(66, 24)
        Me.btnComSwitch.TabIndex = 3
        Me.btnComSwitch.Text = "接　続"
        Me.btnComSwitch.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 500000
        Me.SerialPort1.ReadBufferSize = 16400
        Me.SerialPort1.ReadTimeout = 1000
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(680, 416)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(56, 32)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "終　了"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 240)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.cmbCatList)
        Me.GroupBox2.Controls.Add(Me.chkTracking)
        Me.GroupBox2.Controls.Add(Me.btnScan)
        Me.GroupBox2.Controls.Add(Me.btnChageROI)
        Me.GroupBox2.Controls.Add(Me.chkRecog)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.btnRecognize)
        Me.GroupBox2.Controls.Add(Me.btnImgFileRead)
        Me.GroupBox2.Controls.Add(Me.brnCapture)
        Me.GroupBox2.Location = New System.Drawing.Point(336, 296)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 104)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画像取得"
        '
        'cmbCatList
        '
        Me.cmbCatList.FormattingEnabled = True
        Me.cmbCatList.Location = New System.Drawing.Point(16, 80)
        Me.cmbCatList.Name = "cmbCatList"
        Me.cmbCatList.Size = New System.Drawing.Size(112, 20)
        Me.cmbCatList.TabIndex = 41
        '
        'chkTracking
        '
        Me.chkTracking.AutoSize = True
        Me.chkTracking.Location = New System.Drawing.Point(8, 56)
        Me.chkTracking.Name = "chkTracking"
        Me.chkTracking.Size = New System.Drawing.Size(64, 16)
        Me.chkTracking.TabIndex = 40
        Me.chkTracking.Text = "追跡ON"
        Me.chkTracking.UseVisualStyleBackColor = True
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(152, 16)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(64, 32)
        Me.btnScan.TabIndex = 39
        Me.btnScan.Text = "スキャン"
        Me.btnScan.UseVisualStyleBackColor = True
        '
        'btnChageROI
        '
        Me.btnChageROI.Location = New System.Drawing.Point(80, 16)
        Me.btnChageROI.Name = "btnChageROI"
        Me.btnChageROI.Size = New System.Drawing.Size(64, 32)
        Me.btnChageROI.TabIndex = 38
        Me.btnChageROI.Text = "ROI更新"
        Me.btnChageROI.UseVisualStyleBackColor = True
        '
        'chkRecog
        '
        Me.chkRecog.AutoSize = True
        Me.chkRecog.Location = New System.Drawing.Point(80, 56)
        Me.chkRecog.Name = "chkRecog"
        Me.chkRecog.Size = New System.Drawing.Size(64, 16)
        Me.chkRecog.TabIndex = 37
        Me.chkRecog.Text = "認識ON"
        Me.chkRecog.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.radioROI2)
        Me.GroupBox6.Controls.Add(Me.radioROI1)
        Me.GroupBox6.Controls.Add(Me.radioROI0)
        Me.GroupBox6.Location = New System.Drawing.Point(312, 24)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(88, 72)
        Me.GroupBox6.TabIndex = 36
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "ROIサイズ"
        '
        'radioROI2
        '
        Me.radioROI2.AutoSize = True
        Me.radioROI2.Location = New System.Drawing.Point(16, 48)
        Me.radioROI2.Name = "radioROI2"
        Me.radioROI2.Size = New System.Drawing.Size(54, 16)
        Me.radioROI2.TabIndex = 2
        Me.radioROI2.Text = "64X64"
        Me.radioROI2.UseVisualStyleBackColor = True
        '
        'radioROI1
        '
        Me.radioROI1.AutoSize = True
        Me.radioROI1.Checked = True
        Me.radioROI1.Location = New System.Drawing.Point(16, 32)
        Me.radioROI1.Name = "radioROI1"
        Me.radioROI1.Size = New System.Drawing.Size(54, 16)
        Me.radioROI1.TabIndex = 1
        Me.radioROI1.TabStop = True
        Me.radioROI1.Text = "32X32"
        Me.radioROI1.UseVisualStyleBackColor = True
        '
        'radioROI0
        '
        Me.radioROI0.AutoSize = True
        Me.radioROI0.Location = New System.Drawing.Point(16, 16)
        Me.radioROI0.Name = "radioROI0"
        Me.radioROI0.Size = New System.Drawing.Size(54, 16)
        Me.radioROI0.TabIndex = 0
        Me.radioROI0.Text = "16X16"
        Me.radioROI0.UseVisualStyleBackColor = True
        '
        'btnRecognize
        '
        Me.btnRecognize.Location = New System.Drawing.Point(224, 56)
        Me.btnRecognize.Name = "btnRecognize"
        Me.btnRecognize.Size = New System.Drawing.Size(64, 32)
        Me.btnRecognize.TabIndex = 7
        Me.btnRecognize.Text = "単発認識"
        Me.btnRecognize.UseVisualStyleBackColor = True
        '
        'btnImgFileRead
        '
        Me.btnImgFileRead.Location = New System.Drawing.Point(224, 16)
        Me.btnImgFileRead.Name = "btnImgFileRead"
        Me.btnImgFileRead.Size = New System.Drawing.Size(64, 32)
        Me.btnImgFileRead.TabIndex = 5
        Me.btnImgFileRead.Text = "画像読込"
        Me.btnImgFileRead.UseVisualStyleBackColor = True
        '
        'brnCapture
        '
        Me.brnCapture.Location = New System.Drawing.Point(8, 16)
        Me.brnCapture.Name = "brnCapture"
        Me.brnCapture.Size = New System.Drawing.Size(64, 32)
        Me.brnCapture.TabIndex = 4
        Me.brnCapture.Text = "更新ON"
        Me.brnCapture.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtMAXIF)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtNeuContext)
        Me.GroupBox3.Controls.Add(Me.txtMINIF)
        Me.GroupBox3.Controls.Add(Me.txtNeuCat)
        Me.GroupBox3.Controls.Add(Me.txtNeuNum)
        Me.GroupBox3.Controls.Add(Me.txtNeuUsed)
        Me.GroupBox3.Controls.Add(Me.btnCurcorFwg)
        Me.GroupBox3.Controls.Add(Me.btnCursorBak)
        Me.GroupBox3.Controls.Add(Me.PictureBox3)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(576, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(216, 272)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ニューロン情報"
        '
        'txtMAXIF
        '
        Me.txtMAXIF.Enabled = False
        Me.txtMAXIF.Location = New System.Drawing.Point(152, 120)
        Me.txtMAXIF.Name = "txtMAXIF"
        Me.txtMAXIF.Size = New System.Drawing.Size(56, 19)
        Me.txtMAXIF.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(129, 12)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Maxmum Influence Field"
        '
        'txtNeuContext
        '
        Me.txtNeuContext.Enabled = False
        Me.txtNeuContext.Location = New System.Drawing.Point(152, 160)
        Me.txtNeuContext.Name = "txtNeuContext"
        Me.txtNeuContext.Size = New System.Drawing.Size(56, 19)
        Me.txtNeuContext.TabIndex = 13
        '
        'txtMINIF
        '
        Me.txtMINIF.Enabled = False
        Me.txtMINIF.Location = New System.Drawing.Point(152, 96)
        Me.txtMINIF.Name = "txtMINIF"
        Me.txtMINIF.Size = New System.Drawing.Size(56, 19)
        Me.txtMINIF.TabIndex = 12
        '
        'txtNeuCat
        '
        Me.txtNeuCat.Enabled = False
        Me.txtNeuCat.Location = New System.Drawing.Point(152, 72)
        Me.txtNeuCat.Name = "txtNeuCat"
        Me.txtNeuCat.Size = New System.Drawing.Size(56, 19)
        Me.txtNeuCat.TabIndex = 11
        '
        'txtNeuNum
        '
        Me.txtNeuNum.Location = New System.Drawing.Point(152, 48)
        Me.txtNeuNum.Name = "txtNeuNum"
        Me.txtNeuNum.Size = New System.Drawing.Size(56, 19)
        Me.txtNeuNum.TabIndex = 10
        '
        'txtNeuUsed
        '
        Me.txtNeuUsed.Enabled = False
        Me.txtNeuUsed.Location = New System.Drawing.Point(152, 24)
        Me.txtNeuUsed.Name = "txtNeuUsed"
        Me.txtNeuUsed.Size = New System.Drawing.Size(56, 19)
        Me.txtNeuUsed.TabIndex = 9
        '
        'btnCurcorFwg
        '
        Me.btnCurcorFwg.Location = New System.Drawing.Point(80, 216)
        Me.btnCurcorFwg.Name = "btnCurcorFwg"
        Me.btnCurcorFwg.Size = New System.Drawing.Size(48, 32)
        Me.btnCurcorFwg.TabIndex = 8
        Me.btnCurcorFwg.Text = "＞"
        Me.btnCurcorFwg.UseVisualStyleBackColor = True
        '
        'btnCursorBak
        '
        Me.btnCursorBak.Location = New System.Drawing.Point(24, 216)
        Me.btnCursorBak.Name = "btnCursorBak"
        Me.btnCursorBak.Size = New System.Drawing.Size(48, 32)
        Me.btnCursorBak.TabIndex = 7
        Me.btnCursorBak.Text = "＜"
        Me.btnCursorBak.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.CornflowerBlue
        Me.PictureBox3.Location = New System.Drawing.Point(144, 200)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 12)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "ベクトル（２D表示）"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "コンテキスト"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Minimum Influence Field"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "カテゴリー"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ニューロン番号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "使用ニューロン数"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.btnLoad)
        Me.GroupBox4.Controls.Add(Me.btnSave)
        Me.GroupBox4.Controls.Add(Me.txtCatComment)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.PictureBox2)
        Me.GroupBox4.Controls.Add(Me.btnForget)
        Me.GroupBox4.Controls.Add(Me.btnLearn)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.txtCatNum)
        Me.GroupBox4.Location = New System.Drawing.Point(344, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(224, 240)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "学習操作"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnChangeNorm)
        Me.GroupBox7.Controls.Add(Me.RadioButton3)
        Me.GroupBox7.Controls.Add(Me.RadioButton4)
        Me.GroupBox7.Location = New System.Drawing.Point(80, 112)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(128, 48)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Norm"
        '
        'btnChangeNorm
        '
        Me.btnChangeNorm.Location = New System.Drawing.Point(64, 16)
        Me.btnChangeNorm.Name = "btnChangeNorm"
        Me.btnChangeNorm.Size = New System.Drawing.Size(56, 24)
        Me.btnChangeNorm.TabIndex = 39
        Me.btnChangeNorm.Text = "Change"
        Me.btnChangeNorm.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(9, 28)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(52, 16)
        Me.RadioButton3.TabIndex = 35
        Me.RadioButton3.Text = "L Sup"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(9, 12)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton4.TabIndex = 34
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "L1"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(16, 128)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(64, 24)
        Me.btnLoad.TabIndex = 39
        Me.btnLoad.Text = "Restore"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(16, 96)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 38
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtCatComment
        '
        Me.txtCatComment.Location = New System.Drawing.Point(80, 40)
        Me.txtCatComment.Name = "txtCatComment"
        Me.txtCatComment.Size = New System.Drawing.Size(80, 19)
        Me.txtCatComment.TabIndex = 37
        Me.txtCatComment.Text = "＜コメント＞"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(104, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 12)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "コメント"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnChangeMode)
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.RadioButton1)
        Me.GroupBox5.Location = New System.Drawing.Point(80, 64)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(128, 48)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "アルゴリズム"
        '
        'btnChangeMode
        '
        Me.btnChangeMode.Location = New System.Drawing.Point(64, 16)
        Me.btnChangeMode.Name = "btnChangeMode"
        Me.btnChangeMode.Size = New System.Drawing.Size(56, 24)
        Me.btnChangeMode.TabIndex = 39
        Me.btnChangeMode.Text = "Change"
        Me.btnChangeMode.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(9, 28)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(46, 16)
        Me.RadioButton2.TabIndex = 35
        Me.RadioButton2.Text = "KNN"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(9, 12)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(46, 16)
        Me.RadioButton1.TabIndex = 34
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RBF"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.PictureBox2.Location = New System.Drawing.Point(88, 168)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox2.TabIndex = 34
        Me.PictureBox2.TabStop = False
        '
        'btnForget
        '
        Me.btnForget.BackColor = System.Drawing.SystemColors.Control
        Me.btnForget.Location = New System.Drawing.Point(16, 208)
        Me.btnForget.Name = "btnForget"
        Me.btnForget.Size = New System.Drawing.Size(64, 24)
        Me.btnForget.TabIndex = 30
        Me.btnForget.Text = "Forget"
        Me.btnForget.UseVisualStyleBackColor = False
        '
        'btnLearn
        '
        Me.btnLearn.Location = New System.Drawing.Point(16, 64)
        Me.btnLearn.Name = "btnLearn"
        Me.btnLearn.Size = New System.Drawing.Size(64, 24)
        Me.btnLearn.TabIndex = 29
        Me.btnLearn.Text = "学　習"
        Me.btnLearn.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 12)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "カテゴリー：番号"
        '
        'txtCatNum
        '
        Me.txtCatNum.Location = New System.Drawing.Point(24, 40)
        Me.txtCatNum.Name = "txtCatNum"
        Me.txtCatNum.Size = New System.Drawing.Size(48, 19)
        Me.txtCatNum.TabIndex = 27
        Me.txtCatNum.Text = "1"
        Me.txtCatNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 272)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(320, 184)
        Me.TextBox1.TabIndex = 7
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(264, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "0,0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 256)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(59, 12)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "認識結果："
        '
        'lbCogniResult
        '
        Me.lbCogniResult.AutoSize = True
        Me.lbCogniResult.Location = New System.Drawing.Point(72, 256)
        Me.lbCogniResult.Name = "lbCogniResult"
        Me.lbCogniResult.Size = New System.Drawing.Size(29, 12)
        Me.lbCogniResult.TabIndex = 30
        Me.lbCogniResult.Text = "不明"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(192, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 12)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "ROI座標："
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'timReqFile
        '
        Me.timReqFile.Interval = 500
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 463)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lbCogniResult)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmMain"
        Me.Text = "CogniMemトレーナー"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtComSpeed As System.Windows.Forms.TextBox
    Friend WithEvents txtComID As System.Windows.Forms.TextBox
    Friend WithEvents btnComSwitch As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRecognize As System.Windows.Forms.Button
    Friend WithEvents btnImgFileRead As System.Windows.Forms.Button
    Friend WithEvents brnCapture As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNeuContext As System.Windows.Forms.TextBox
    Friend WithEvents txtMINIF As System.Windows.Forms.TextBox
    Friend WithEvents txtNeuCat As System.Windows.Forms.TextBox
    Friend WithEvents txtNeuNum As System.Windows.Forms.TextBox
    Friend WithEvents txtNeuUsed As System.Windows.Forms.TextBox
    Friend WithEvents btnCurcorFwg As System.Windows.Forms.Button
    Friend WithEvents btnCursorBak As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnForget As System.Windows.Forms.Button
    Friend WithEvents btnLearn As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCatNum As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents radioROI2 As System.Windows.Forms.RadioButton
    Friend WithEvents radioROI1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioROI0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtCatComment As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lbCogniResult As System.Windows.Forms.Label
    Friend WithEvents chkRecog As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents btnChageROI As System.Windows.Forms.Button
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents txtMAXIF As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnChangeMode As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnChangeNorm As System.Windows.Forms.Button
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents chkTracking As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCatList As System.Windows.Forms.ComboBox
    Friend WithEvents timReqFile As System.Windows.Forms.Timer

End Class
