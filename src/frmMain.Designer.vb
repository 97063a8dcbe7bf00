Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gpParts = New System.Windows.Forms.GroupBox
        Me.listParts = New System.Windows.Forms.ListBox
        Me.gpButtons = New System.Windows.Forms.GroupBox
        Me.btnCopyAdd = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.gpPriority = New System.Windows.Forms.GroupBox
        Me.lblPriority = New System.Windows.Forms.Label
        Me.btnPriority_MostBack = New System.Windows.Forms.Button
        Me.btnPriority_MostFront = New System.Windows.Forms.Button
        Me.btnPriority_Front = New System.Windows.Forms.Button
        Me.btnPriority_Back = New System.Windows.Forms.Button
        Me.gpCanvas = New System.Windows.Forms.GroupBox
        Me.btn_ZoomEQ = New System.Windows.Forms.Button
        Me.btn_ZoomMul2 = New System.Windows.Forms.Button
        Me.btn_ZoomDiv2 = New System.Windows.Forms.Button
        Me.chkZoomEnable = New System.Windows.Forms.CheckBox
        Me.numZoomH = New System.Windows.Forms.NumericUpDown
        Me.numZoomW = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新規作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.読込ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.上書き保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.名前を付けて保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.データフォルダを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.素材フォルダを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.パーツToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.コピー追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.画像出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.静止画ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.元の大きさで出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.現在の大きさで出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.アニメーションToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.スプライト画像出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GIFアニメ出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.パーツデータ出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.サブ画面表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.キャンバス設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.フォルダ設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.D関連設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.画像の自動更新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.起動時に前回ファイルを読み込むToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.枠線表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.常に表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.常に非表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.操作中は非表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.対称ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.なしToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.左右対称ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.上下対称ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.上下左右対称ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.スペックチェックToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.アニメToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ホームページを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.numY = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.numX = New System.Windows.Forms.NumericUpDown
        Me.txtName = New System.Windows.Forms.TextBox
        Me.gpParam = New System.Windows.Forms.GroupBox
        Me.pnlParam2 = New System.Windows.Forms.Panel
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnScale_mul = New System.Windows.Forms.Button
        Me.btnScale_div = New System.Windows.Forms.Button
        Me.btnDrawColor = New System.Windows.Forms.Button
        Me.chkDrawColor = New System.Windows.Forms.CheckBox
        Me.lblDrawColor = New System.Windows.Forms.Label
        Me.chkAspect = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.numDivH = New System.Windows.Forms.NumericUpDown
        Me.numDivNo = New System.Windows.Forms.NumericUpDown
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.numDivW = New System.Windows.Forms.NumericUpDown
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmbVisible = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbMask = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.numZ = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblTransparent = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbTurn = New System.Windows.Forms.ComboBox
        Me.numA = New System.Windows.Forms.NumericUpDown
        Me.Label25 = New System.Windows.Forms.Label
        Me.numPartsZoomY = New System.Windows.Forms.NumericUpDown
        Me.btnMainColor = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.numPartsZoomZ = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkMainColor = New System.Windows.Forms.CheckBox
        Me.cmbDrawPos = New System.Windows.Forms.ComboBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.numAngleZ = New System.Windows.Forms.NumericUpDown
        Me.lblMainColor = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.numAngleY = New System.Windows.Forms.NumericUpDown
        Me.chkTransparent = New System.Windows.Forms.CheckBox
        Me.cmbFilter = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.btnTransparent = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.numPartsZoomX = New System.Windows.Forms.NumericUpDown
        Me.numAngleX = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.pnlParam = New System.Windows.Forms.Panel
        Me.lblTexSize = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.chk3d = New System.Windows.Forms.CheckBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.chkText = New System.Windows.Forms.CheckBox
        Me.btnFont = New System.Windows.Forms.Button
        Me.chkPicture = New System.Windows.Forms.CheckBox
        Me.tickReload = New System.Windows.Forms.Timer(Me.components)
        Me.tickDraw = New System.Windows.Forms.Timer(Me.components)
        Me.stHelp = New System.Windows.Forms.StatusStrip
        Me.menuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel
        Me.btnColor_Draw = New System.Windows.Forms.Panel
        Me.picMain = New System.Windows.Forms.PictureBox
        Me.gpParts.SuspendLayout()
        Me.gpButtons.SuspendLayout()
        Me.gpPriority.SuspendLayout()
        Me.gpCanvas.SuspendLayout()
        CType(Me.numZoomH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numZoomW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.numY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpParam.SuspendLayout()
        Me.pnlParam2.SuspendLayout()
        CType(Me.numDivH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDivNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDivW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPartsZoomY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPartsZoomZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAngleZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAngleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPartsZoomX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAngleX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlParam.SuspendLayout()
        Me.stHelp.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.btnColor_Draw.SuspendLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpParts
        '
        Me.gpParts.Controls.Add(Me.listParts)
        Me.gpParts.Controls.Add(Me.gpButtons)
        Me.gpParts.Controls.Add(Me.gpPriority)
        Me.gpParts.Controls.Add(Me.gpCanvas)
        Me.gpParts.Dock = System.Windows.Forms.DockStyle.Left
        Me.gpParts.Location = New System.Drawing.Point(0, 24)
        Me.gpParts.Name = "gpParts"
        Me.gpParts.Size = New System.Drawing.Size(154, 672)
        Me.gpParts.TabIndex = 1
        Me.gpParts.TabStop = False
        Me.gpParts.Text = "パーツ"
        '
        'listParts
        '
        Me.listParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listParts.FormattingEnabled = True
        Me.listParts.ItemHeight = 12
        Me.listParts.Location = New System.Drawing.Point(3, 15)
        Me.listParts.MinimumSize = New System.Drawing.Size(50, 50)
        Me.listParts.Name = "listParts"
        Me.listParts.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listParts.Size = New System.Drawing.Size(148, 343)
        Me.listParts.TabIndex = 0
        '
        'gpButtons
        '
        Me.gpButtons.Controls.Add(Me.btnCopyAdd)
        Me.gpButtons.Controls.Add(Me.btnDown)
        Me.gpButtons.Controls.Add(Me.btnUp)
        Me.gpButtons.Controls.Add(Me.btnDelete)
        Me.gpButtons.Controls.Add(Me.btnAdd)
        Me.gpButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gpButtons.Location = New System.Drawing.Point(3, 358)
        Me.gpButtons.Name = "gpButtons"
        Me.gpButtons.Size = New System.Drawing.Size(148, 102)
        Me.gpButtons.TabIndex = 1
        Me.gpButtons.TabStop = False
        '
        'btnCopyAdd
        '
        Me.btnCopyAdd.Location = New System.Drawing.Point(9, 42)
        Me.btnCopyAdd.Name = "btnCopyAdd"
        Me.btnCopyAdd.Size = New System.Drawing.Size(72, 23)
        Me.btnCopyAdd.TabIndex = 2
        Me.btnCopyAdd.Text = "コピー追加"
        Me.btnCopyAdd.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(87, 42)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(42, 23)
        Me.btnDown.TabIndex = 5
        Me.btnDown.Text = "↓"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(87, 13)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(42, 23)
        Me.btnUp.TabIndex = 4
        Me.btnUp.Text = "↑"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(9, 71)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 23)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "削除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(9, 13)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "追加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'gpPriority
        '
        Me.gpPriority.Controls.Add(Me.lblPriority)
        Me.gpPriority.Controls.Add(Me.btnPriority_MostBack)
        Me.gpPriority.Controls.Add(Me.btnPriority_MostFront)
        Me.gpPriority.Controls.Add(Me.btnPriority_Front)
        Me.gpPriority.Controls.Add(Me.btnPriority_Back)
        Me.gpPriority.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gpPriority.Location = New System.Drawing.Point(3, 460)
        Me.gpPriority.Name = "gpPriority"
        Me.gpPriority.Size = New System.Drawing.Size(148, 90)
        Me.gpPriority.TabIndex = 2
        Me.gpPriority.TabStop = False
        Me.gpPriority.Text = "表示順"
        '
        'lblPriority
        '
        Me.lblPriority.Location = New System.Drawing.Point(66, 9)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(64, 12)
        Me.lblPriority.TabIndex = 4
        Me.lblPriority.Text = "100"
        Me.lblPriority.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnPriority_MostBack
        '
        Me.btnPriority_MostBack.Location = New System.Drawing.Point(66, 58)
        Me.btnPriority_MostBack.Name = "btnPriority_MostBack"
        Me.btnPriority_MostBack.Size = New System.Drawing.Size(63, 23)
        Me.btnPriority_MostBack.TabIndex = 3
        Me.btnPriority_MostBack.TabStop = False
        Me.btnPriority_MostBack.Text = "最背面へ"
        Me.btnPriority_MostBack.UseVisualStyleBackColor = True
        '
        'btnPriority_MostFront
        '
        Me.btnPriority_MostFront.Location = New System.Drawing.Point(66, 29)
        Me.btnPriority_MostFront.Name = "btnPriority_MostFront"
        Me.btnPriority_MostFront.Size = New System.Drawing.Size(63, 23)
        Me.btnPriority_MostFront.TabIndex = 2
        Me.btnPriority_MostFront.TabStop = False
        Me.btnPriority_MostFront.Text = "最前面へ"
        Me.btnPriority_MostFront.UseVisualStyleBackColor = True
        '
        'btnPriority_Front
        '
        Me.btnPriority_Front.Location = New System.Drawing.Point(9, 29)
        Me.btnPriority_Front.Name = "btnPriority_Front"
        Me.btnPriority_Front.Size = New System.Drawing.Size(51, 23)
        Me.btnPriority_Front.TabIndex = 0
        Me.btnPriority_Front.TabStop = False
        Me.btnPriority_Front.Text = "前面へ"
        Me.btnPriority_Front.UseVisualStyleBackColor = True
        '
        'btnPriority_Back
        '
        Me.btnPriority_Back.Location = New System.Drawing.Point(9, 58)
        Me.btnPriority_Back.Name = "btnPriority_Back"
        Me.btnPriority_Back.Size = New System.Drawing.Size(51, 23)
        Me.btnPriority_Back.TabIndex = 1
        Me.btnPriority_Back.TabStop = False
        Me.btnPriority_Back.Text = "背面へ"
        Me.btnPriority_Back.UseVisualStyleBackColor = True
        '
        'gpCanvas
        '
        Me.gpCanvas.Controls.Add(Me.btn_ZoomEQ)
        Me.gpCanvas.Controls.Add(Me.btn_ZoomMul2)
        Me.gpCanvas.Controls.Add(Me.btn_ZoomDiv2)
        Me.gpCanvas.Controls.Add(Me.chkZoomEnable)
        Me.gpCanvas.Controls.Add(Me.numZoomH)
        Me.gpCanvas.Controls.Add(Me.numZoomW)
        Me.gpCanvas.Controls.Add(Me.Label12)
        Me.gpCanvas.Controls.Add(Me.Label7)
        Me.gpCanvas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gpCanvas.Location = New System.Drawing.Point(3, 550)
        Me.gpCanvas.Name = "gpCanvas"
        Me.gpCanvas.Size = New System.Drawing.Size(148, 119)
        Me.gpCanvas.TabIndex = 3
        Me.gpCanvas.TabStop = False
        Me.gpCanvas.Text = "キャンバス"
        '
        'btn_ZoomEQ
        '
        Me.btn_ZoomEQ.Location = New System.Drawing.Point(25, 82)
        Me.btn_ZoomEQ.Margin = New System.Windows.Forms.Padding(1)
        Me.btn_ZoomEQ.Name = "btn_ZoomEQ"
        Me.btn_ZoomEQ.Size = New System.Drawing.Size(44, 22)
        Me.btn_ZoomEQ.TabIndex = 3
        Me.btn_ZoomEQ.Text = "等倍"
        Me.btn_ZoomEQ.UseVisualStyleBackColor = True
        '
        'btn_ZoomMul2
        '
        Me.btn_ZoomMul2.Location = New System.Drawing.Point(106, 82)
        Me.btn_ZoomMul2.Margin = New System.Windows.Forms.Padding(1)
        Me.btn_ZoomMul2.Name = "btn_ZoomMul2"
        Me.btn_ZoomMul2.Size = New System.Drawing.Size(32, 22)
        Me.btn_ZoomMul2.TabIndex = 5
        Me.btn_ZoomMul2.Text = "×2"
        Me.btn_ZoomMul2.UseVisualStyleBackColor = True
        '
        'btn_ZoomDiv2
        '
        Me.btn_ZoomDiv2.Location = New System.Drawing.Point(75, 82)
        Me.btn_ZoomDiv2.Margin = New System.Windows.Forms.Padding(1)
        Me.btn_ZoomDiv2.Name = "btn_ZoomDiv2"
        Me.btn_ZoomDiv2.Size = New System.Drawing.Size(32, 22)
        Me.btn_ZoomDiv2.TabIndex = 4
        Me.btn_ZoomDiv2.Text = "1/2"
        Me.btn_ZoomDiv2.UseVisualStyleBackColor = True
        '
        'chkZoomEnable
        '
        Me.chkZoomEnable.AutoSize = True
        Me.chkZoomEnable.Location = New System.Drawing.Point(9, 18)
        Me.chkZoomEnable.Name = "chkZoomEnable"
        Me.chkZoomEnable.Size = New System.Drawing.Size(100, 16)
        Me.chkZoomEnable.TabIndex = 0
        Me.chkZoomEnable.TabStop = False
        Me.chkZoomEnable.Text = "画面引き伸ばし"
        Me.chkZoomEnable.UseVisualStyleBackColor = True
        '
        'numZoomH
        '
        Me.numZoomH.Location = New System.Drawing.Point(75, 59)
        Me.numZoomH.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numZoomH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numZoomH.Name = "numZoomH"
        Me.numZoomH.Size = New System.Drawing.Size(62, 19)
        Me.numZoomH.TabIndex = 2
        Me.numZoomH.TabStop = False
        Me.numZoomH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numZoomH.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'numZoomW
        '
        Me.numZoomW.Location = New System.Drawing.Point(75, 37)
        Me.numZoomW.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numZoomW.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numZoomW.Name = "numZoomW"
        Me.numZoomW.Size = New System.Drawing.Size(62, 19)
        Me.numZoomW.TabIndex = 1
        Me.numZoomW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numZoomW.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(23, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 12)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "縦サイズ"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "横サイズ"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowItemReorder = True
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.パーツToolStripMenuItem, Me.画像出力ToolStripMenuItem, Me.サブ画面表示ToolStripMenuItem, Me.設定ToolStripMenuItem, Me.アニメToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1064, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新規作成ToolStripMenuItem, Me.ToolStripMenuItem2, Me.読込ToolStripMenuItem, Me.ToolStripMenuItem3, Me.上書き保存ToolStripMenuItem, Me.名前を付けて保存ToolStripMenuItem, Me.ToolStripMenuItem4, Me.データフォルダを開くToolStripMenuItem, Me.素材フォルダを開くToolStripMenuItem, Me.ToolStripMenuItem1, Me.終了ToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        '新規作成ToolStripMenuItem
        '
        Me.新規作成ToolStripMenuItem.Name = "新規作成ToolStripMenuItem"
        Me.新規作成ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.新規作成ToolStripMenuItem.Text = "新規作成"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(160, 6)
        '
        '読込ToolStripMenuItem
        '
        Me.読込ToolStripMenuItem.Name = "読込ToolStripMenuItem"
        Me.読込ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.読込ToolStripMenuItem.Text = "読込"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(160, 6)
        '
        '上書き保存ToolStripMenuItem
        '
        Me.上書き保存ToolStripMenuItem.Name = "上書き保存ToolStripMenuItem"
        Me.上書き保存ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.上書き保存ToolStripMenuItem.Text = "上書き保存"
        '
        '名前を付けて保存ToolStripMenuItem
        '
        Me.名前を付けて保存ToolStripMenuItem.Name = "名前を付けて保存ToolStripMenuItem"
        Me.名前を付けて保存ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.名前を付けて保存ToolStripMenuItem.Text = "名前を付けて保存"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(160, 6)
        '
        'データフォルダを開くToolStripMenuItem
        '
        Me.データフォルダを開くToolStripMenuItem.Name = "データフォルダを開くToolStripMenuItem"
        Me.データフォルダを開くToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.データフォルダを開くToolStripMenuItem.Text = "データフォルダを開く"
        '
        '素材フォルダを開くToolStripMenuItem
        '
        Me.素材フォルダを開くToolStripMenuItem.Name = "素材フォルダを開くToolStripMenuItem"
        Me.素材フォルダを開くToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.素材フォルダを開くToolStripMenuItem.Text = "素材フォルダを開く"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 6)
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'パーツToolStripMenuItem
        '
        Me.パーツToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.追加ToolStripMenuItem, Me.コピー追加ToolStripMenuItem, Me.削除ToolStripMenuItem})
        Me.パーツToolStripMenuItem.Name = "パーツToolStripMenuItem"
        Me.パーツToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.パーツToolStripMenuItem.Text = "パーツ"
        '
        '追加ToolStripMenuItem
        '
        Me.追加ToolStripMenuItem.Name = "追加ToolStripMenuItem"
        Me.追加ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.追加ToolStripMenuItem.Text = "パーツを追加"
        '
        'コピー追加ToolStripMenuItem
        '
        Me.コピー追加ToolStripMenuItem.Name = "コピー追加ToolStripMenuItem"
        Me.コピー追加ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.コピー追加ToolStripMenuItem.Text = "パーツをコピーして追加"
        '
        '削除ToolStripMenuItem
        '
        Me.削除ToolStripMenuItem.Name = "削除ToolStripMenuItem"
        Me.削除ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.削除ToolStripMenuItem.Text = "パーツを削除"
        '
        '画像出力ToolStripMenuItem
        '
        Me.画像出力ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.静止画ToolStripMenuItem, Me.アニメーションToolStripMenuItem, Me.パーツデータ出力ToolStripMenuItem})
        Me.画像出力ToolStripMenuItem.Name = "画像出力ToolStripMenuItem"
        Me.画像出力ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.画像出力ToolStripMenuItem.Text = "出力"
        '
        '静止画ToolStripMenuItem
        '
        Me.静止画ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.元の大きさで出力ToolStripMenuItem, Me.現在の大きさで出力ToolStripMenuItem})
        Me.静止画ToolStripMenuItem.Name = "静止画ToolStripMenuItem"
        Me.静止画ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.静止画ToolStripMenuItem.Text = "画像出力"
        '
        '元の大きさで出力ToolStripMenuItem
        '
        Me.元の大きさで出力ToolStripMenuItem.Name = "元の大きさで出力ToolStripMenuItem"
        Me.元の大きさで出力ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.元の大きさで出力ToolStripMenuItem.Text = "元の大きさで出力"
        '
        '現在の大きさで出力ToolStripMenuItem
        '
        Me.現在の大きさで出力ToolStripMenuItem.Name = "現在の大きさで出力ToolStripMenuItem"
        Me.現在の大きさで出力ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.現在の大きさで出力ToolStripMenuItem.Text = "現在の大きさで出力"
        '
        'アニメーションToolStripMenuItem
        '
        Me.アニメーションToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.スプライト画像出力ToolStripMenuItem, Me.GIFアニメ出力ToolStripMenuItem})
        Me.アニメーションToolStripMenuItem.Name = "アニメーションToolStripMenuItem"
        Me.アニメーションToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.アニメーションToolStripMenuItem.Text = "アニメーション画像出力"
        '
        'スプライト画像出力ToolStripMenuItem
        '
        Me.スプライト画像出力ToolStripMenuItem.Name = "スプライト画像出力ToolStripMenuItem"
        Me.スプライト画像出力ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.スプライト画像出力ToolStripMenuItem.Text = "スプライトアニメ画像出力"
        '
        'GIFアニメ出力ToolStripMenuItem
        '
        Me.GIFアニメ出力ToolStripMenuItem.Name = "GIFアニメ出力ToolStripMenuItem"
        Me.GIFアニメ出力ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GIFアニメ出力ToolStripMenuItem.Text = "GIFアニメ出力"
        '
        'パーツデータ出力ToolStripMenuItem
        '
        Me.パーツデータ出力ToolStripMenuItem.Name = "パーツデータ出力ToolStripMenuItem"
        Me.パーツデータ出力ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.パーツデータ出力ToolStripMenuItem.Text = "パーツデータ出力"
        '
        'サブ画面表示ToolStripMenuItem
        '
        Me.サブ画面表示ToolStripMenuItem.Name = "サブ画面表示ToolStripMenuItem"
        Me.サブ画面表示ToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.サブ画面表示ToolStripMenuItem.Text = "サブ画面表示"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.キャンバス設定ToolStripMenuItem, Me.フォルダ設定ToolStripMenuItem, Me.D関連設定ToolStripMenuItem, Me.画像の自動更新ToolStripMenuItem, Me.起動時に前回ファイルを読み込むToolStripMenuItem, Me.枠線表示ToolStripMenuItem, Me.対称ToolStripMenuItem, Me.スペックチェックToolStripMenuItem})
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.設定ToolStripMenuItem.Text = "設定"
        '
        'キャンバス設定ToolStripMenuItem
        '
        Me.キャンバス設定ToolStripMenuItem.Name = "キャンバス設定ToolStripMenuItem"
        Me.キャンバス設定ToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.キャンバス設定ToolStripMenuItem.Text = "キャンバス設定"
        '
        'フォルダ設定ToolStripMenuItem
        '
        Me.フォルダ設定ToolStripMenuItem.Name = "フォルダ設定ToolStripMenuItem"
        Me.フォルダ設定ToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.フォルダ設定ToolStripMenuItem.Text = "フォルダ・パス設定"
        '
        'D関連設定ToolStripMenuItem
        '
        Me.D関連設定ToolStripMenuItem.Name = "D関連設定ToolStripMenuItem"
        Me.D関連設定ToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.D関連設定ToolStripMenuItem.Text = "3D関連設定"
        '
        '画像の自動更新ToolStripMenuItem
        '
        Me.画像の自動更新ToolStripMenuItem.Name = "画像の自動更新ToolStripMenuItem"
        Me.画像の自動更新ToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.画像の自動更新ToolStripMenuItem.Text = "画像の自動更新"
        '
        '起動時に前回ファイルを読み込むToolStripMenuItem
        '
        Me.起動時に前回ファイルを読み込むToolStripMenuItem.Name = "起動時に前回ファイルを読み込むToolStripMenuItem"
        Me.起動時に前回ファイルを読み込むToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.起動時に前回ファイルを読み込むToolStripMenuItem.Text = "起動時に前回ファイルを読み込む"
        '
        '枠線表示ToolStripMenuItem
        '
        Me.枠線表示ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.常に表示ToolStripMenuItem, Me.常に非表示ToolStripMenuItem, Me.操作中は非表示ToolStripMenuItem})
        Me.枠線表示ToolStripMenuItem.Name = "枠線表示ToolStripMenuItem"
        Me.枠線表示ToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.枠線表示ToolStripMenuItem.Text = "枠線表示"
        '
        '常に表示ToolStripMenuItem
        '
        Me.常に表示ToolStripMenuItem.Name = "常に表示ToolStripMenuItem"
        Me.常に表示ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.常に表示ToolStripMenuItem.Text = "常に表示"
        '
        '常に非表示ToolStripMenuItem
        '
        Me.常に非表示ToolStripMenuItem.Name = "常に非表示ToolStripMenuItem"
        Me.常に非表示ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.常に非表示ToolStripMenuItem.Text = "常に非表示"
        '
        '操作中は非表示ToolStripMenuItem
        '
        Me.操作中は非表示ToolStripMenuItem.Name = "操作中は非表示ToolStripMenuItem"
        Me.操作中は非表示ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.操作中は非表示ToolStripMenuItem.Text = "操作中は非表示"
        '
        '対称ToolStripMenuItem
        '
        Me.対称ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.なしToolStripMenuItem, Me.左右対称ToolStripMenuItem, Me.上下対称ToolStripMenuItem, Me.上下左右対称ToolStripMenuItem})
        Me.対称ToolStripMenuItem.Name = "対称ToolStripMenuItem"
        Me.対称ToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.対称ToolStripMenuItem.Text = "対称表示"
        Me.対称ToolStripMenuItem.Visible = False
        '
        'なしToolStripMenuItem
        '
        Me.なしToolStripMenuItem.Name = "なしToolStripMenuItem"
        Me.なしToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.なしToolStripMenuItem.Text = "なし"
        '
        '左右対称ToolStripMenuItem
        '
        Me.左右対称ToolStripMenuItem.Name = "左右対称ToolStripMenuItem"
        Me.左右対称ToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.左右対称ToolStripMenuItem.Text = "左右対称"
        '
        '上下対称ToolStripMenuItem
        '
        Me.上下対称ToolStripMenuItem.Name = "上下対称ToolStripMenuItem"
        Me.上下対称ToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.上下対称ToolStripMenuItem.Text = "上下対称"
        '
        '上下左右対称ToolStripMenuItem
        '
        Me.上下左右対称ToolStripMenuItem.Name = "上下左右対称ToolStripMenuItem"
        Me.上下左右対称ToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.上下左右対称ToolStripMenuItem.Text = "上下+左右対称"
        '
        'スペックチェックToolStripMenuItem
        '
        Me.スペックチェックToolStripMenuItem.Name = "スペックチェックToolStripMenuItem"
        Me.スペックチェックToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.スペックチェックToolStripMenuItem.Text = "スペックチェック"
        '
        'アニメToolStripMenuItem
        '
        Me.アニメToolStripMenuItem.Name = "アニメToolStripMenuItem"
        Me.アニメToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.アニメToolStripMenuItem.Text = "アニメ"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ホームページを開くToolStripMenuItem})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.RightToLeftAutoMirrorImage = True
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ　"
        '
        'ホームページを開くToolStripMenuItem
        '
        Me.ホームページを開くToolStripMenuItem.Name = "ホームページを開くToolStripMenuItem"
        Me.ホームページを開くToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ホームページを開くToolStripMenuItem.Text = "ホームページを開く"
        '
        'numY
        '
        Me.numY.Location = New System.Drawing.Point(98, 24)
        Me.numY.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numY.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numY.Name = "numY"
        Me.numY.Size = New System.Drawing.Size(68, 19)
        Me.numY.TabIndex = 1
        Me.numY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(83, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "X"
        '
        'numX
        '
        Me.numX.Location = New System.Drawing.Point(98, 5)
        Me.numX.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numX.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numX.Name = "numX"
        Me.numX.Size = New System.Drawing.Size(68, 19)
        Me.numX.TabIndex = 0
        Me.numX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(49, 3)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(134, 19)
        Me.txtName.TabIndex = 0
        '
        'gpParam
        '
        Me.gpParam.Controls.Add(Me.pnlParam2)
        Me.gpParam.Controls.Add(Me.pnlParam)
        Me.gpParam.Dock = System.Windows.Forms.DockStyle.Left
        Me.gpParam.Location = New System.Drawing.Point(154, 24)
        Me.gpParam.Name = "gpParam"
        Me.gpParam.Size = New System.Drawing.Size(195, 672)
        Me.gpParam.TabIndex = 2
        Me.gpParam.TabStop = False
        Me.gpParam.Text = "パラメータ"
        '
        'pnlParam2
        '
        Me.pnlParam2.AutoScroll = True
        Me.pnlParam2.Controls.Add(Me.txtMemo)
        Me.pnlParam2.Controls.Add(Me.Label28)
        Me.pnlParam2.Controls.Add(Me.GroupBox7)
        Me.pnlParam2.Controls.Add(Me.btnScale_mul)
        Me.pnlParam2.Controls.Add(Me.btnScale_div)
        Me.pnlParam2.Controls.Add(Me.btnDrawColor)
        Me.pnlParam2.Controls.Add(Me.chkDrawColor)
        Me.pnlParam2.Controls.Add(Me.lblDrawColor)
        Me.pnlParam2.Controls.Add(Me.chkAspect)
        Me.pnlParam2.Controls.Add(Me.GroupBox5)
        Me.pnlParam2.Controls.Add(Me.Label13)
        Me.pnlParam2.Controls.Add(Me.Label15)
        Me.pnlParam2.Controls.Add(Me.Label22)
        Me.pnlParam2.Controls.Add(Me.numDivH)
        Me.pnlParam2.Controls.Add(Me.numDivNo)
        Me.pnlParam2.Controls.Add(Me.GroupBox4)
        Me.pnlParam2.Controls.Add(Me.numDivW)
        Me.pnlParam2.Controls.Add(Me.Label26)
        Me.pnlParam2.Controls.Add(Me.cmbVisible)
        Me.pnlParam2.Controls.Add(Me.Label10)
        Me.pnlParam2.Controls.Add(Me.cmbMask)
        Me.pnlParam2.Controls.Add(Me.Label18)
        Me.pnlParam2.Controls.Add(Me.numZ)
        Me.pnlParam2.Controls.Add(Me.Label9)
        Me.pnlParam2.Controls.Add(Me.Label3)
        Me.pnlParam2.Controls.Add(Me.Label8)
        Me.pnlParam2.Controls.Add(Me.numX)
        Me.pnlParam2.Controls.Add(Me.Label23)
        Me.pnlParam2.Controls.Add(Me.Label17)
        Me.pnlParam2.Controls.Add(Me.lblTransparent)
        Me.pnlParam2.Controls.Add(Me.Label4)
        Me.pnlParam2.Controls.Add(Me.Label24)
        Me.pnlParam2.Controls.Add(Me.cmbTurn)
        Me.pnlParam2.Controls.Add(Me.numA)
        Me.pnlParam2.Controls.Add(Me.numY)
        Me.pnlParam2.Controls.Add(Me.Label25)
        Me.pnlParam2.Controls.Add(Me.numPartsZoomY)
        Me.pnlParam2.Controls.Add(Me.btnMainColor)
        Me.pnlParam2.Controls.Add(Me.Label16)
        Me.pnlParam2.Controls.Add(Me.numPartsZoomZ)
        Me.pnlParam2.Controls.Add(Me.GroupBox1)
        Me.pnlParam2.Controls.Add(Me.chkMainColor)
        Me.pnlParam2.Controls.Add(Me.cmbDrawPos)
        Me.pnlParam2.Controls.Add(Me.GroupBox6)
        Me.pnlParam2.Controls.Add(Me.numAngleZ)
        Me.pnlParam2.Controls.Add(Me.lblMainColor)
        Me.pnlParam2.Controls.Add(Me.Label2)
        Me.pnlParam2.Controls.Add(Me.GroupBox3)
        Me.pnlParam2.Controls.Add(Me.numAngleY)
        Me.pnlParam2.Controls.Add(Me.chkTransparent)
        Me.pnlParam2.Controls.Add(Me.cmbFilter)
        Me.pnlParam2.Controls.Add(Me.Label19)
        Me.pnlParam2.Controls.Add(Me.Label21)
        Me.pnlParam2.Controls.Add(Me.btnTransparent)
        Me.pnlParam2.Controls.Add(Me.Label1)
        Me.pnlParam2.Controls.Add(Me.Label20)
        Me.pnlParam2.Controls.Add(Me.numPartsZoomX)
        Me.pnlParam2.Controls.Add(Me.numAngleX)
        Me.pnlParam2.Controls.Add(Me.Label14)
        Me.pnlParam2.Controls.Add(Me.Label11)
        Me.pnlParam2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlParam2.Location = New System.Drawing.Point(3, 137)
        Me.pnlParam2.Name = "pnlParam2"
        Me.pnlParam2.Size = New System.Drawing.Size(189, 532)
        Me.pnlParam2.TabIndex = 1
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(49, 509)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(131, 19)
        Me.txtMemo.TabIndex = 68
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(11, 513)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(22, 12)
        Me.Label28.TabIndex = 67
        Me.Label28.Text = "メモ"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 498)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox7.TabIndex = 63
        Me.GroupBox7.TabStop = False
        '
        'btnScale_mul
        '
        Me.btnScale_mul.Location = New System.Drawing.Point(37, 158)
        Me.btnScale_mul.Margin = New System.Windows.Forms.Padding(1)
        Me.btnScale_mul.Name = "btnScale_mul"
        Me.btnScale_mul.Size = New System.Drawing.Size(32, 22)
        Me.btnScale_mul.TabIndex = 10
        Me.btnScale_mul.TabStop = False
        Me.btnScale_mul.Text = "×2"
        Me.btnScale_mul.UseVisualStyleBackColor = True
        '
        'btnScale_div
        '
        Me.btnScale_div.Location = New System.Drawing.Point(6, 158)
        Me.btnScale_div.Margin = New System.Windows.Forms.Padding(1)
        Me.btnScale_div.Name = "btnScale_div"
        Me.btnScale_div.Size = New System.Drawing.Size(32, 22)
        Me.btnScale_div.TabIndex = 9
        Me.btnScale_div.TabStop = False
        Me.btnScale_div.Text = "1/2"
        Me.btnScale_div.UseVisualStyleBackColor = True
        '
        'btnDrawColor
        '
        Me.btnDrawColor.Location = New System.Drawing.Point(70, 331)
        Me.btnDrawColor.Name = "btnDrawColor"
        Me.btnDrawColor.Size = New System.Drawing.Size(75, 23)
        Me.btnDrawColor.TabIndex = 19
        Me.btnDrawColor.Text = "描画カラー"
        Me.btnDrawColor.UseVisualStyleBackColor = True
        '
        'chkDrawColor
        '
        Me.chkDrawColor.AutoSize = True
        Me.chkDrawColor.Location = New System.Drawing.Point(151, 336)
        Me.chkDrawColor.Name = "chkDrawColor"
        Me.chkDrawColor.Size = New System.Drawing.Size(15, 14)
        Me.chkDrawColor.TabIndex = 18
        Me.chkDrawColor.TabStop = False
        Me.chkDrawColor.UseVisualStyleBackColor = True
        '
        'lblDrawColor
        '
        Me.lblDrawColor.AutoSize = True
        Me.lblDrawColor.BackColor = System.Drawing.Color.Black
        Me.lblDrawColor.Location = New System.Drawing.Point(43, 336)
        Me.lblDrawColor.Name = "lblDrawColor"
        Me.lblDrawColor.Size = New System.Drawing.Size(21, 12)
        Me.lblDrawColor.TabIndex = 66
        Me.lblDrawColor.Text = "　　"
        '
        'chkAspect
        '
        Me.chkAspect.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAspect.AutoSize = True
        Me.chkAspect.Location = New System.Drawing.Point(6, 182)
        Me.chkAspect.Margin = New System.Windows.Forms.Padding(1)
        Me.chkAspect.Name = "chkAspect"
        Me.chkAspect.Size = New System.Drawing.Size(63, 22)
        Me.chkAspect.TabIndex = 11
        Me.chkAspect.TabStop = False
        Me.chkAspect.Text = "比率固定"
        Me.chkAspect.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 381)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox5.TabIndex = 62
        Me.GroupBox5.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(80, 254)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 12)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "No"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(82, 235)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "縦"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(82, 217)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 62
        Me.Label22.Text = "横"
        '
        'numDivH
        '
        Me.numDivH.Location = New System.Drawing.Point(99, 233)
        Me.numDivH.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numDivH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDivH.Name = "numDivH"
        Me.numDivH.Size = New System.Drawing.Size(68, 19)
        Me.numDivH.TabIndex = 13
        Me.numDivH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDivH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numDivNo
        '
        Me.numDivNo.Location = New System.Drawing.Point(99, 252)
        Me.numDivNo.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numDivNo.Name = "numDivNo"
        Me.numDivNo.Size = New System.Drawing.Size(68, 19)
        Me.numDivNo.TabIndex = 14
        Me.numDivNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 275)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        '
        'numDivW
        '
        Me.numDivW.Location = New System.Drawing.Point(99, 215)
        Me.numDivW.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numDivW.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDivW.Name = "numDivW"
        Me.numDivW.Size = New System.Drawing.Size(68, 19)
        Me.numDivW.TabIndex = 12
        Me.numDivW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDivW.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 217)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 12)
        Me.Label26.TabIndex = 57
        Me.Label26.Text = "テクスチャ分割"
        '
        'cmbVisible
        '
        Me.cmbVisible.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisible.FormattingEnabled = True
        Me.cmbVisible.Items.AddRange(New Object() {"非表示", "表示"})
        Me.cmbVisible.Location = New System.Drawing.Point(70, 471)
        Me.cmbVisible.Name = "cmbVisible"
        Me.cmbVisible.Size = New System.Drawing.Size(100, 20)
        Me.cmbVisible.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 474)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "表示"
        '
        'cmbMask
        '
        Me.cmbMask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMask.FormattingEnabled = True
        Me.cmbMask.Items.AddRange(New Object() {"なし", "アルファ上書き", "アルファ減算", "アルファ加算"})
        Me.cmbMask.Location = New System.Drawing.Point(70, 451)
        Me.cmbMask.Name = "cmbMask"
        Me.cmbMask.Size = New System.Drawing.Size(100, 20)
        Me.cmbMask.TabIndex = 25
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "位置"
        '
        'numZ
        '
        Me.numZ.Location = New System.Drawing.Point(98, 43)
        Me.numZ.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numZ.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numZ.Name = "numZ"
        Me.numZ.Size = New System.Drawing.Size(68, 19)
        Me.numZ.TabIndex = 2
        Me.numZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 454)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "描画"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Y"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(42, 287)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "不透明度"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(83, 182)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(12, 12)
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "Z"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(83, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(12, 12)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Z"
        '
        'lblTransparent
        '
        Me.lblTransparent.AutoSize = True
        Me.lblTransparent.BackColor = System.Drawing.Color.White
        Me.lblTransparent.Location = New System.Drawing.Point(43, 361)
        Me.lblTransparent.Name = "lblTransparent"
        Me.lblTransparent.Size = New System.Drawing.Size(21, 12)
        Me.lblTransparent.TabIndex = 6
        Me.lblTransparent.Text = "　　"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(83, 163)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(12, 12)
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "Y"
        '
        'cmbTurn
        '
        Me.cmbTurn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTurn.FormattingEnabled = True
        Me.cmbTurn.Items.AddRange(New Object() {"なし", "左右反転", "上下反転", "上下左右反転"})
        Me.cmbTurn.Location = New System.Drawing.Point(70, 431)
        Me.cmbTurn.Name = "cmbTurn"
        Me.cmbTurn.Size = New System.Drawing.Size(100, 20)
        Me.cmbTurn.TabIndex = 24
        '
        'numA
        '
        Me.numA.Location = New System.Drawing.Point(99, 285)
        Me.numA.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numA.Name = "numA"
        Me.numA.Size = New System.Drawing.Size(68, 19)
        Me.numA.TabIndex = 15
        Me.numA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(83, 144)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(12, 12)
        Me.Label25.TabIndex = 51
        Me.Label25.Text = "X"
        '
        'numPartsZoomY
        '
        Me.numPartsZoomY.DecimalPlaces = 2
        Me.numPartsZoomY.Location = New System.Drawing.Point(98, 161)
        Me.numPartsZoomY.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numPartsZoomY.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147483648})
        Me.numPartsZoomY.Name = "numPartsZoomY"
        Me.numPartsZoomY.Size = New System.Drawing.Size(68, 19)
        Me.numPartsZoomY.TabIndex = 7
        Me.numPartsZoomY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnMainColor
        '
        Me.btnMainColor.Location = New System.Drawing.Point(70, 306)
        Me.btnMainColor.Name = "btnMainColor"
        Me.btnMainColor.Size = New System.Drawing.Size(75, 23)
        Me.btnMainColor.TabIndex = 17
        Me.btnMainColor.Text = "カラー加算"
        Me.btnMainColor.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 434)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "反転"
        '
        'numPartsZoomZ
        '
        Me.numPartsZoomZ.DecimalPlaces = 2
        Me.numPartsZoomZ.Location = New System.Drawing.Point(98, 180)
        Me.numPartsZoomZ.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numPartsZoomZ.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147483648})
        Me.numPartsZoomZ.Name = "numPartsZoomZ"
        Me.numPartsZoomZ.Size = New System.Drawing.Size(68, 19)
        Me.numPartsZoomZ.TabIndex = 8
        Me.numPartsZoomZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        '
        'chkMainColor
        '
        Me.chkMainColor.AutoSize = True
        Me.chkMainColor.Location = New System.Drawing.Point(151, 311)
        Me.chkMainColor.Name = "chkMainColor"
        Me.chkMainColor.Size = New System.Drawing.Size(15, 14)
        Me.chkMainColor.TabIndex = 16
        Me.chkMainColor.TabStop = False
        Me.chkMainColor.UseVisualStyleBackColor = True
        '
        'cmbDrawPos
        '
        Me.cmbDrawPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDrawPos.FormattingEnabled = True
        Me.cmbDrawPos.Items.AddRange(New Object() {"画像の左上", "画像の中心"})
        Me.cmbDrawPos.Location = New System.Drawing.Point(70, 391)
        Me.cmbDrawPos.Name = "cmbDrawPos"
        Me.cmbDrawPos.Size = New System.Drawing.Size(100, 20)
        Me.cmbDrawPos.TabIndex = 22
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 205)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox6.TabIndex = 43
        Me.GroupBox6.TabStop = False
        '
        'numAngleZ
        '
        Me.numAngleZ.DecimalPlaces = 3
        Me.numAngleZ.Location = New System.Drawing.Point(99, 111)
        Me.numAngleZ.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numAngleZ.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numAngleZ.Name = "numAngleZ"
        Me.numAngleZ.Size = New System.Drawing.Size(68, 19)
        Me.numAngleZ.TabIndex = 5
        Me.numAngleZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMainColor
        '
        Me.lblMainColor.AutoSize = True
        Me.lblMainColor.BackColor = System.Drawing.Color.Black
        Me.lblMainColor.Location = New System.Drawing.Point(43, 311)
        Me.lblMainColor.Name = "lblMainColor"
        Me.lblMainColor.Size = New System.Drawing.Size(21, 12)
        Me.lblMainColor.TabIndex = 28
        Me.lblMainColor.Text = "　　"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 394)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "表示位置"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 131)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        '
        'numAngleY
        '
        Me.numAngleY.DecimalPlaces = 3
        Me.numAngleY.Location = New System.Drawing.Point(99, 92)
        Me.numAngleY.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numAngleY.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numAngleY.Name = "numAngleY"
        Me.numAngleY.Size = New System.Drawing.Size(68, 19)
        Me.numAngleY.TabIndex = 4
        Me.numAngleY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTransparent
        '
        Me.chkTransparent.AutoSize = True
        Me.chkTransparent.Location = New System.Drawing.Point(151, 361)
        Me.chkTransparent.Name = "chkTransparent"
        Me.chkTransparent.Size = New System.Drawing.Size(15, 14)
        Me.chkTransparent.TabIndex = 20
        Me.chkTransparent.TabStop = False
        Me.chkTransparent.UseVisualStyleBackColor = True
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.FormattingEnabled = True
        Me.cmbFilter.Items.AddRange(New Object() {"None", "Linear"})
        Me.cmbFilter.Location = New System.Drawing.Point(70, 411)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(100, 20)
        Me.cmbFilter.TabIndex = 23
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(83, 113)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 12)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "Z"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(83, 75)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(12, 12)
        Me.Label21.TabIndex = 46
        Me.Label21.Text = "X"
        '
        'btnTransparent
        '
        Me.btnTransparent.Location = New System.Drawing.Point(70, 356)
        Me.btnTransparent.Name = "btnTransparent"
        Me.btnTransparent.Size = New System.Drawing.Size(75, 23)
        Me.btnTransparent.TabIndex = 21
        Me.btnTransparent.Text = "透過色"
        Me.btnTransparent.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 414)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 12)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "フィルタ"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(83, 94)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(12, 12)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "Y"
        '
        'numPartsZoomX
        '
        Me.numPartsZoomX.DecimalPlaces = 2
        Me.numPartsZoomX.Location = New System.Drawing.Point(98, 142)
        Me.numPartsZoomX.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numPartsZoomX.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147483648})
        Me.numPartsZoomX.Name = "numPartsZoomX"
        Me.numPartsZoomX.Size = New System.Drawing.Size(68, 19)
        Me.numPartsZoomX.TabIndex = 6
        Me.numPartsZoomX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numAngleX
        '
        Me.numAngleX.DecimalPlaces = 3
        Me.numAngleX.Location = New System.Drawing.Point(99, 73)
        Me.numAngleX.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numAngleX.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numAngleX.Name = "numAngleX"
        Me.numAngleX.Size = New System.Drawing.Size(68, 19)
        Me.numAngleX.TabIndex = 3
        Me.numAngleX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "角度"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 144)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 12)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "スケール(%)"
        '
        'pnlParam
        '
        Me.pnlParam.Controls.Add(Me.lblTexSize)
        Me.pnlParam.Controls.Add(Me.Label27)
        Me.pnlParam.Controls.Add(Me.Label5)
        Me.pnlParam.Controls.Add(Me.GroupBox2)
        Me.pnlParam.Controls.Add(Me.Label6)
        Me.pnlParam.Controls.Add(Me.txtFileName)
        Me.pnlParam.Controls.Add(Me.chk3d)
        Me.pnlParam.Controls.Add(Me.btnEdit)
        Me.pnlParam.Controls.Add(Me.txtName)
        Me.pnlParam.Controls.Add(Me.chkText)
        Me.pnlParam.Controls.Add(Me.btnFont)
        Me.pnlParam.Controls.Add(Me.chkPicture)
        Me.pnlParam.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlParam.Location = New System.Drawing.Point(3, 15)
        Me.pnlParam.Name = "pnlParam"
        Me.pnlParam.Size = New System.Drawing.Size(189, 122)
        Me.pnlParam.TabIndex = 0
        '
        'lblTexSize
        '
        Me.lblTexSize.AutoSize = True
        Me.lblTexSize.Location = New System.Drawing.Point(96, 103)
        Me.lblTexSize.Name = "lblTexSize"
        Me.lblTexSize.Size = New System.Drawing.Size(17, 12)
        Me.lblTexSize.TabIndex = 0
        Me.lblTexSize.Text = "--"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 103)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(83, 12)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "テクスチャサイズ："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "名称"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(185, 5)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "ソース"
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.Location = New System.Drawing.Point(49, 23)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(134, 19)
        Me.txtFileName.TabIndex = 1
        '
        'chk3d
        '
        Me.chk3d.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk3d.AutoSize = True
        Me.chk3d.Location = New System.Drawing.Point(120, 49)
        Me.chk3d.Name = "chk3d"
        Me.chk3d.Size = New System.Drawing.Size(48, 22)
        Me.chk3d.TabIndex = 4
        Me.chk3d.Text = "　３Ｄ　"
        Me.chk3d.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(10, 74)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(55, 23)
        Me.btnEdit.TabIndex = 5
        Me.btnEdit.TabStop = False
        Me.btnEdit.Text = "編集"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'chkText
        '
        Me.chkText.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkText.AutoSize = True
        Me.chkText.Location = New System.Drawing.Point(67, 49)
        Me.chkText.Name = "chkText"
        Me.chkText.Size = New System.Drawing.Size(51, 22)
        Me.chkText.TabIndex = 3
        Me.chkText.Text = "テキスト"
        Me.chkText.UseVisualStyleBackColor = True
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(67, 74)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(51, 23)
        Me.btnFont.TabIndex = 6
        Me.btnFont.TabStop = False
        Me.btnFont.Text = "フォント"
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'chkPicture
        '
        Me.chkPicture.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPicture.AutoSize = True
        Me.chkPicture.Location = New System.Drawing.Point(10, 49)
        Me.chkPicture.Name = "chkPicture"
        Me.chkPicture.Size = New System.Drawing.Size(55, 22)
        Me.chkPicture.TabIndex = 2
        Me.chkPicture.Text = "　画像　"
        Me.chkPicture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPicture.UseVisualStyleBackColor = True
        '
        'tickReload
        '
        Me.tickReload.Enabled = True
        Me.tickReload.Interval = 500
        '
        'tickDraw
        '
        Me.tickDraw.Enabled = True
        Me.tickDraw.Interval = 16
        '
        'stHelp
        '
        Me.stHelp.BackColor = System.Drawing.SystemColors.Control
        Me.stHelp.ContextMenuStrip = Me.menuHelp
        Me.stHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp})
        Me.stHelp.Location = New System.Drawing.Point(0, 696)
        Me.stHelp.Name = "stHelp"
        Me.stHelp.Size = New System.Drawing.Size(1064, 22)
        Me.stHelp.Stretch = False
        Me.stHelp.TabIndex = 4
        '
        'menuHelp
        '
        Me.menuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーToolStripMenuItem})
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(100, 26)
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.コピーToolStripMenuItem.Text = "コピー"
        '
        'lblHelp
        '
        Me.lblHelp.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(0, 17)
        '
        'btnColor_Draw
        '
        Me.btnColor_Draw.AutoScroll = True
        Me.btnColor_Draw.Controls.Add(Me.picMain)
        Me.btnColor_Draw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnColor_Draw.Location = New System.Drawing.Point(349, 24)
        Me.btnColor_Draw.Name = "btnColor_Draw"
        Me.btnColor_Draw.Size = New System.Drawing.Size(715, 672)
        Me.btnColor_Draw.TabIndex = 3
        '
        'picMain
        '
        Me.picMain.BackColor = System.Drawing.Color.Transparent
        Me.picMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMain.Location = New System.Drawing.Point(0, 0)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(315, 283)
        Me.picMain.TabIndex = 3
        Me.picMain.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1064, 718)
        Me.Controls.Add(Me.btnColor_Draw)
        Me.Controls.Add(Me.gpParam)
        Me.Controls.Add(Me.gpParts)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stHelp)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(400, 450)
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gpParts.ResumeLayout(False)
        Me.gpButtons.ResumeLayout(False)
        Me.gpPriority.ResumeLayout(False)
        Me.gpCanvas.ResumeLayout(False)
        Me.gpCanvas.PerformLayout()
        CType(Me.numZoomH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numZoomW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.numY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpParam.ResumeLayout(False)
        Me.pnlParam2.ResumeLayout(False)
        Me.pnlParam2.PerformLayout()
        CType(Me.numDivH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDivNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDivW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPartsZoomY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPartsZoomZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAngleZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAngleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPartsZoomX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAngleX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlParam.ResumeLayout(False)
        Me.pnlParam.PerformLayout()
        Me.stHelp.ResumeLayout(False)
        Me.stHelp.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.btnColor_Draw.ResumeLayout(False)
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
