Partial Class frmAnime
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnime))
        Me.listAnime = New System.Windows.Forms.ListBox
        Me.l2 = New System.Windows.Forms.Label
        Me.cmbTarget = New System.Windows.Forms.ComboBox
        Me.numType0_StartFrame = New System.Windows.Forms.NumericUpDown
        Me.l1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnCopyAdd = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.gpStart = New System.Windows.Forms.GroupBox
        Me.chkStartType = New System.Windows.Forms.CheckBox
        Me.pnlStartType1 = New System.Windows.Forms.Panel
        Me.cmbType1_SE = New System.Windows.Forms.ComboBox
        Me.l6 = New System.Windows.Forms.Label
        Me.cmbType1_No = New System.Windows.Forms.ComboBox
        Me.pnlStartType0 = New System.Windows.Forms.Panel
        Me.l4 = New System.Windows.Forms.Label
        Me.l3 = New System.Windows.Forms.Label
        Me.numType0_ActFrame = New System.Windows.Forms.NumericUpDown
        Me.gpList = New System.Windows.Forms.GroupBox
        Me.gpParam = New System.Windows.Forms.GroupBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.tabType = New System.Windows.Forms.TabControl
        Me.tabMove = New System.Windows.Forms.TabPage
        Me.pnlSimple = New System.Windows.Forms.GroupBox
        Me.chkMove_Simple_Turn = New System.Windows.Forms.CheckBox
        Me.numMove_Simple_Size = New System.Windows.Forms.NumericUpDown
        Me.l14 = New System.Windows.Forms.Label
        Me.numMove_Simple_Speed = New System.Windows.Forms.NumericUpDown
        Me.l13 = New System.Windows.Forms.Label
        Me.cmbMove_Simple = New System.Windows.Forms.ComboBox
        Me.rdMove_SimpleAnime = New System.Windows.Forms.RadioButton
        Me.pnlMove_Func = New System.Windows.Forms.GroupBox
        Me.numMove_Func_n_def = New System.Windows.Forms.NumericUpDown
        Me.btnMove_Func_setPos = New System.Windows.Forms.Button
        Me.l15 = New System.Windows.Forms.Label
        Me.l18 = New System.Windows.Forms.Label
        Me.numMove_Func_b = New System.Windows.Forms.NumericUpDown
        Me.l12 = New System.Windows.Forms.Label
        Me.l17 = New System.Windows.Forms.Label
        Me.l11 = New System.Windows.Forms.Label
        Me.numMove_Func_a = New System.Windows.Forms.NumericUpDown
        Me.l9 = New System.Windows.Forms.Label
        Me.l16 = New System.Windows.Forms.Label
        Me.chkMove_Func_Z = New System.Windows.Forms.CheckBox
        Me.numMove_Func_n_add = New System.Windows.Forms.NumericUpDown
        Me.chkMove_Func_Y = New System.Windows.Forms.CheckBox
        Me.chkMove_Func_X = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.numMove_Func_Hosei_X = New System.Windows.Forms.NumericUpDown
        Me.numMove_Func_Hosei_Z = New System.Windows.Forms.NumericUpDown
        Me.numMove_Func_Hosei_Y = New System.Windows.Forms.NumericUpDown
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.numMove_Func_Mul_X = New System.Windows.Forms.NumericUpDown
        Me.numMove_Func_Mul_Z = New System.Windows.Forms.NumericUpDown
        Me.numMove_Func_Mul_Y = New System.Windows.Forms.NumericUpDown
        Me.cmbMove_Func_Z = New System.Windows.Forms.ComboBox
        Me.cmbMove_Func_Y = New System.Windows.Forms.ComboBox
        Me.cmbMove_Func_X = New System.Windows.Forms.ComboBox
        Me.rdMove_Func = New System.Windows.Forms.RadioButton
        Me.pnlMove_Pos = New System.Windows.Forms.GroupBox
        Me.chkMove_Z = New System.Windows.Forms.CheckBox
        Me.numMove_X = New System.Windows.Forms.NumericUpDown
        Me.chkMove_Y = New System.Windows.Forms.CheckBox
        Me.numMove_Z = New System.Windows.Forms.NumericUpDown
        Me.chkMove_X = New System.Windows.Forms.CheckBox
        Me.numMove_Y = New System.Windows.Forms.NumericUpDown
        Me.rdMove_Add = New System.Windows.Forms.RadioButton
        Me.rdMove_To = New System.Windows.Forms.RadioButton
        Me.tabMove2 = New System.Windows.Forms.TabPage
        Me.Label32 = New System.Windows.Forms.Label
        Me.gpMove2_Parts = New System.Windows.Forms.GroupBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.cmbMove2_Parts_Name = New System.Windows.Forms.ComboBox
        Me.numMove2_Parts_Speed = New System.Windows.Forms.NumericUpDown
        Me.Label52 = New System.Windows.Forms.Label
        Me.rdMove2_Parts = New System.Windows.Forms.RadioButton
        Me.gpMove2_Dir = New System.Windows.Forms.GroupBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.numMove2_Direction_HoseiZ = New System.Windows.Forms.NumericUpDown
        Me.numMove2_Direction_HoseiY = New System.Windows.Forms.NumericUpDown
        Me.numMove2_Direction_HoseiX = New System.Windows.Forms.NumericUpDown
        Me.numMove2_Direction_Speed = New System.Windows.Forms.NumericUpDown
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.rdMove2_Direction = New System.Windows.Forms.RadioButton
        Me.tabRotate = New System.Windows.Forms.TabPage
        Me.pnlRotate_Simple = New System.Windows.Forms.GroupBox
        Me.numRotate_Simple_Angle = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.numRotate_Simple_MIN = New System.Windows.Forms.NumericUpDown
        Me.Label28 = New System.Windows.Forms.Label
        Me.numRotate_Simple_MAX = New System.Windows.Forms.NumericUpDown
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkRotate_Simple_Turn = New System.Windows.Forms.CheckBox
        Me.numRotate_Simple_Speed = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbRotate_Simple = New System.Windows.Forms.ComboBox
        Me.rdRotate_Simple = New System.Windows.Forms.RadioButton
        Me.pnlRotate = New System.Windows.Forms.GroupBox
        Me.chkRotate_Z = New System.Windows.Forms.CheckBox
        Me.numRotate_X = New System.Windows.Forms.NumericUpDown
        Me.chkRotate_Y = New System.Windows.Forms.CheckBox
        Me.numRotate_Z = New System.Windows.Forms.NumericUpDown
        Me.chkRotate_X = New System.Windows.Forms.CheckBox
        Me.numRotate_Y = New System.Windows.Forms.NumericUpDown
        Me.rdRotate_Add = New System.Windows.Forms.RadioButton
        Me.rdRotate_To = New System.Windows.Forms.RadioButton
        Me.tabScale = New System.Windows.Forms.TabPage
        Me.pnlScale_Simple = New System.Windows.Forms.GroupBox
        Me.numScale_Simple_MIN = New System.Windows.Forms.NumericUpDown
        Me.numScale_Simple_MAX = New System.Windows.Forms.NumericUpDown
        Me.numScale_Simple_Size = New System.Windows.Forms.NumericUpDown
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.chkScale_Simple_Turn = New System.Windows.Forms.CheckBox
        Me.numScale_Simple_Speed = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbScale_Simple = New System.Windows.Forms.ComboBox
        Me.rdScale_Simple = New System.Windows.Forms.RadioButton
        Me.pnlScale = New System.Windows.Forms.GroupBox
        Me.chkScale_Z = New System.Windows.Forms.CheckBox
        Me.numScale_X = New System.Windows.Forms.NumericUpDown
        Me.chkScale_Y = New System.Windows.Forms.CheckBox
        Me.numScale_Z = New System.Windows.Forms.NumericUpDown
        Me.chkScale_X = New System.Windows.Forms.CheckBox
        Me.numScale_Y = New System.Windows.Forms.NumericUpDown
        Me.rdScale_Add = New System.Windows.Forms.RadioButton
        Me.rdScale_To = New System.Windows.Forms.RadioButton
        Me.tabPattern = New System.Windows.Forms.TabPage
        Me.gpPattern_No = New System.Windows.Forms.GroupBox
        Me.numPattern_No = New System.Windows.Forms.NumericUpDown
        Me.Label36 = New System.Windows.Forms.Label
        Me.rdPattern_No = New System.Windows.Forms.RadioButton
        Me.rdPattern_Play = New System.Windows.Forms.RadioButton
        Me.rdPattern_Stop = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbPattern_Stop_Action = New System.Windows.Forms.ComboBox
        Me.gpPattern_Play = New System.Windows.Forms.GroupBox
        Me.numPattern_Play_StartNo = New System.Windows.Forms.NumericUpDown
        Me.Label37 = New System.Windows.Forms.Label
        Me.numPattern_Play_Wait = New System.Windows.Forms.NumericUpDown
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbPattern_Play_Action = New System.Windows.Forms.ComboBox
        Me.tabColor = New System.Windows.Forms.TabPage
        Me.l43 = New System.Windows.Forms.Label
        Me.rdColor = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnColor = New System.Windows.Forms.Button
        Me.lblColor = New System.Windows.Forms.Label
        Me.numColor_A = New System.Windows.Forms.NumericUpDown
        Me.chkA = New System.Windows.Forms.CheckBox
        Me.chkB = New System.Windows.Forms.CheckBox
        Me.numColor_R = New System.Windows.Forms.NumericUpDown
        Me.chkG = New System.Windows.Forms.CheckBox
        Me.numColor_B = New System.Windows.Forms.NumericUpDown
        Me.chkR = New System.Windows.Forms.CheckBox
        Me.numColor_G = New System.Windows.Forms.NumericUpDown
        Me.tabMouseMove = New System.Windows.Forms.TabPage
        Me.lblMouse_msg = New System.Windows.Forms.Label
        Me.gpMouse3 = New System.Windows.Forms.GroupBox
        Me.btnMouse_mul2 = New System.Windows.Forms.Button
        Me.Label49 = New System.Windows.Forms.Label
        Me.cmbMouse_Marker = New System.Windows.Forms.ComboBox
        Me.btnMouse_div2 = New System.Windows.Forms.Button
        Me.gpMouse2 = New System.Windows.Forms.GroupBox
        Me.btnMouse_Clear = New System.Windows.Forms.Button
        Me.btnMouse_Add = New System.Windows.Forms.Button
        Me.btnMouse_Delete = New System.Windows.Forms.Button
        Me.gpMouse_Pos = New System.Windows.Forms.GroupBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.numMouse_Z = New System.Windows.Forms.NumericUpDown
        Me.numMouse_Y = New System.Windows.Forms.NumericUpDown
        Me.numMouse_X = New System.Windows.Forms.NumericUpDown
        Me.gpMouse1 = New System.Windows.Forms.GroupBox
        Me.l54 = New System.Windows.Forms.Label
        Me.numMouse_Interval = New System.Windows.Forms.NumericUpDown
        Me.chkMouse_Start = New System.Windows.Forms.CheckBox
        Me.listMouse_List = New System.Windows.Forms.ListBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.tabParticle = New System.Windows.Forms.TabPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbParticle = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlParticle = New System.Windows.Forms.Panel
        Me.tabEffect = New System.Windows.Forms.TabPage
        Me.pnlEffect = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbEffectType = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmbEffect_Target = New System.Windows.Forms.ComboBox
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.rdOther_TypeMemo = New System.Windows.Forms.RadioButton
        Me.rdOther_TypeVisible = New System.Windows.Forms.RadioButton
        Me.gpOther_Visible = New System.Windows.Forms.GroupBox
        Me.cmbOther_Visible = New System.Windows.Forms.ComboBox
        Me.gpOther_Memo = New System.Windows.Forms.GroupBox
        Me.chkOther_target = New System.Windows.Forms.CheckBox
        Me.numOther_TargetFrame = New System.Windows.Forms.NumericUpDown
        Me.txtOther_MemoText = New System.Windows.Forms.TextBox
        Me.rdOther_MemoAdd = New System.Windows.Forms.RadioButton
        Me.rdOther_MemoSet = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtName = New System.Windows.Forms.TextBox
        Me.gpAnime = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.numSkip = New System.Windows.Forms.NumericUpDown
        Me.cmbAnimeEnd = New System.Windows.Forms.ComboBox
        Me.btnStop = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblFrame_now = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.numWait = New System.Windows.Forms.NumericUpDown
        Me.btnPlay = New System.Windows.Forms.Button
        Me.numFrame_Max = New System.Windows.Forms.NumericUpDown
        Me.barFrame = New System.Windows.Forms.TrackBar
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.picMain_Anime = New System.Windows.Forms.PictureBox
        Me.tickAnime = New System.Windows.Forms.Timer(Me.components)
        Me.stHelp = New System.Windows.Forms.StatusStrip
        Me.menuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新規作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.上書き保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.名前を付けて保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.データフォルダを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.素材フォルダを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.画像出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GIFアニメ出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.現在の画像を出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.パーツデータ出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.背景クリアをオフにするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.numType0_StartFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.gpStart.SuspendLayout()
        Me.pnlStartType1.SuspendLayout()
        Me.pnlStartType0.SuspendLayout()
        CType(Me.numType0_ActFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpList.SuspendLayout()
        Me.gpParam.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tabType.SuspendLayout()
        Me.tabMove.SuspendLayout()
        Me.pnlSimple.SuspendLayout()
        CType(Me.numMove_Simple_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Simple_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMove_Func.SuspendLayout()
        CType(Me.numMove_Func_n_def, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_n_add, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_Hosei_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_Hosei_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_Hosei_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_Mul_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_Mul_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Func_Mul_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMove_Pos.SuspendLayout()
        CType(Me.numMove_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMove2.SuspendLayout()
        Me.gpMove2_Parts.SuspendLayout()
        CType(Me.numMove2_Parts_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpMove2_Dir.SuspendLayout()
        CType(Me.numMove2_Direction_HoseiZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove2_Direction_HoseiY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove2_Direction_HoseiX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMove2_Direction_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRotate.SuspendLayout()
        Me.pnlRotate_Simple.SuspendLayout()
        CType(Me.numRotate_Simple_Angle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRotate_Simple_MIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRotate_Simple_MAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRotate_Simple_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRotate.SuspendLayout()
        CType(Me.numRotate_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRotate_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRotate_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabScale.SuspendLayout()
        Me.pnlScale_Simple.SuspendLayout()
        CType(Me.numScale_Simple_MIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScale_Simple_MAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScale_Simple_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScale_Simple_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlScale.SuspendLayout()
        CType(Me.numScale_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScale_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScale_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPattern.SuspendLayout()
        Me.gpPattern_No.SuspendLayout()
        CType(Me.numPattern_No, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.gpPattern_Play.SuspendLayout()
        CType(Me.numPattern_Play_StartNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPattern_Play_Wait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabColor.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.numColor_A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numColor_R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numColor_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numColor_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMouseMove.SuspendLayout()
        Me.gpMouse3.SuspendLayout()
        Me.gpMouse2.SuspendLayout()
        Me.gpMouse_Pos.SuspendLayout()
        CType(Me.numMouse_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMouse_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMouse_X, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpMouse1.SuspendLayout()
        CType(Me.numMouse_Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabParticle.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tabEffect.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.gpOther_Visible.SuspendLayout()
        Me.gpOther_Memo.SuspendLayout()
        CType(Me.numOther_TargetFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.gpAnime.SuspendLayout()
        CType(Me.numSkip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFrame_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.picMain_Anime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stHelp.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'listAnime
        '
        Me.listAnime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listAnime.FormattingEnabled = True
        Me.listAnime.ItemHeight = 12
        Me.listAnime.Location = New System.Drawing.Point(3, 15)
        Me.listAnime.Name = "listAnime"
        Me.listAnime.Size = New System.Drawing.Size(131, 711)
        Me.listAnime.TabIndex = 0
        '
        'l2
        '
        Me.l2.AutoSize = True
        Me.l2.Location = New System.Drawing.Point(4, 31)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(58, 12)
        Me.l2.TabIndex = 1
        Me.l2.Text = "対象パーツ"
        '
        'cmbTarget
        '
        Me.cmbTarget.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTarget.FormattingEnabled = True
        Me.cmbTarget.Location = New System.Drawing.Point(68, 28)
        Me.cmbTarget.Name = "cmbTarget"
        Me.cmbTarget.Size = New System.Drawing.Size(135, 20)
        Me.cmbTarget.TabIndex = 1
        '
        'numType0_StartFrame
        '
        Me.numType0_StartFrame.Location = New System.Drawing.Point(3, 2)
        Me.numType0_StartFrame.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numType0_StartFrame.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numType0_StartFrame.Name = "numType0_StartFrame"
        Me.numType0_StartFrame.Size = New System.Drawing.Size(60, 19)
        Me.numType0_StartFrame.TabIndex = 0
        Me.numType0_StartFrame.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numType0_StartFrame.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'l1
        '
        Me.l1.AutoSize = True
        Me.l1.Location = New System.Drawing.Point(4, 9)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(29, 12)
        Me.l1.TabIndex = 0
        Me.l1.Text = "名称"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCopyAdd)
        Me.Panel2.Controls.Add(Me.btnDown)
        Me.Panel2.Controls.Add(Me.btnUp)
        Me.Panel2.Controls.Add(Me.btnDelete)
        Me.Panel2.Controls.Add(Me.btnAdd)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(3, 626)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(131, 100)
        Me.Panel2.TabIndex = 1
        '
        'btnCopyAdd
        '
        Me.btnCopyAdd.Location = New System.Drawing.Point(6, 37)
        Me.btnCopyAdd.Name = "btnCopyAdd"
        Me.btnCopyAdd.Size = New System.Drawing.Size(72, 23)
        Me.btnCopyAdd.TabIndex = 1
        Me.btnCopyAdd.Text = "コピー追加"
        Me.btnCopyAdd.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(85, 38)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(42, 23)
        Me.btnDown.TabIndex = 4
        Me.btnDown.TabStop = False
        Me.btnDown.Text = "↓"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(85, 9)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(42, 23)
        Me.btnUp.TabIndex = 3
        Me.btnUp.TabStop = False
        Me.btnUp.Text = "↑"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(6, 66)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "削除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(6, 9)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 23)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "追加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'gpStart
        '
        Me.gpStart.Controls.Add(Me.chkStartType)
        Me.gpStart.Controls.Add(Me.pnlStartType1)
        Me.gpStart.Controls.Add(Me.pnlStartType0)
        Me.gpStart.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gpStart.Location = New System.Drawing.Point(0, 54)
        Me.gpStart.Name = "gpStart"
        Me.gpStart.Size = New System.Drawing.Size(364, 82)
        Me.gpStart.TabIndex = 2
        Me.gpStart.TabStop = False
        Me.gpStart.Text = "動作条件"
        '
        'chkStartType
        '
        Me.chkStartType.AutoSize = True
        Me.chkStartType.Location = New System.Drawing.Point(46, 53)
        Me.chkStartType.Name = "chkStartType"
        Me.chkStartType.Size = New System.Drawing.Size(15, 14)
        Me.chkStartType.TabIndex = 3
        Me.chkStartType.TabStop = False
        Me.chkStartType.UseVisualStyleBackColor = True
        '
        'pnlStartType1
        '
        Me.pnlStartType1.Controls.Add(Me.cmbType1_SE)
        Me.pnlStartType1.Controls.Add(Me.l6)
        Me.pnlStartType1.Controls.Add(Me.cmbType1_No)
        Me.pnlStartType1.Location = New System.Drawing.Point(67, 45)
        Me.pnlStartType1.Name = "pnlStartType1"
        Me.pnlStartType1.Size = New System.Drawing.Size(257, 30)
        Me.pnlStartType1.TabIndex = 1
        '
        'cmbType1_SE
        '
        Me.cmbType1_SE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType1_SE.FormattingEnabled = True
        Me.cmbType1_SE.Items.AddRange(New Object() {"開始後", "終了後"})
        Me.cmbType1_SE.Location = New System.Drawing.Point(155, 5)
        Me.cmbType1_SE.Name = "cmbType1_SE"
        Me.cmbType1_SE.Size = New System.Drawing.Size(82, 20)
        Me.cmbType1_SE.TabIndex = 2
        '
        'l6
        '
        Me.l6.AutoSize = True
        Me.l6.Location = New System.Drawing.Point(130, 8)
        Me.l6.Name = "l6"
        Me.l6.Size = New System.Drawing.Size(15, 12)
        Me.l6.TabIndex = 2
        Me.l6.Text = "の"
        '
        'cmbType1_No
        '
        Me.cmbType1_No.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType1_No.FormattingEnabled = True
        Me.cmbType1_No.Location = New System.Drawing.Point(3, 5)
        Me.cmbType1_No.Name = "cmbType1_No"
        Me.cmbType1_No.Size = New System.Drawing.Size(121, 20)
        Me.cmbType1_No.TabIndex = 1
        '
        'pnlStartType0
        '
        Me.pnlStartType0.Controls.Add(Me.l4)
        Me.pnlStartType0.Controls.Add(Me.l3)
        Me.pnlStartType0.Controls.Add(Me.numType0_StartFrame)
        Me.pnlStartType0.Controls.Add(Me.numType0_ActFrame)
        Me.pnlStartType0.Location = New System.Drawing.Point(21, 18)
        Me.pnlStartType0.Name = "pnlStartType0"
        Me.pnlStartType0.Size = New System.Drawing.Size(302, 25)
        Me.pnlStartType0.TabIndex = 19
        '
        'l4
        '
        Me.l4.AutoSize = True
        Me.l4.Location = New System.Drawing.Point(203, 4)
        Me.l4.Name = "l4"
        Me.l4.Size = New System.Drawing.Size(66, 12)
        Me.l4.TabIndex = 2
        Me.l4.Text = "フレーム動作"
        '
        'l3
        '
        Me.l3.AutoSize = True
        Me.l3.Location = New System.Drawing.Point(69, 4)
        Me.l3.Name = "l3"
        Me.l3.Size = New System.Drawing.Size(60, 12)
        Me.l3.TabIndex = 1
        Me.l3.Text = "フレームから"
        '
        'numType0_ActFrame
        '
        Me.numType0_ActFrame.Location = New System.Drawing.Point(131, 2)
        Me.numType0_ActFrame.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numType0_ActFrame.Name = "numType0_ActFrame"
        Me.numType0_ActFrame.Size = New System.Drawing.Size(68, 19)
        Me.numType0_ActFrame.TabIndex = 1
        Me.numType0_ActFrame.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gpList
        '
        Me.gpList.Controls.Add(Me.Panel2)
        Me.gpList.Controls.Add(Me.listAnime)
        Me.gpList.Dock = System.Windows.Forms.DockStyle.Left
        Me.gpList.Location = New System.Drawing.Point(0, 24)
        Me.gpList.Name = "gpList"
        Me.gpList.Size = New System.Drawing.Size(137, 729)
        Me.gpList.TabIndex = 1
        Me.gpList.TabStop = False
        Me.gpList.Text = "イベント"
        '
        'gpParam
        '
        Me.gpParam.Controls.Add(Me.Panel5)
        Me.gpParam.Controls.Add(Me.Panel1)
        Me.gpParam.Dock = System.Windows.Forms.DockStyle.Left
        Me.gpParam.Location = New System.Drawing.Point(137, 24)
        Me.gpParam.Name = "gpParam"
        Me.gpParam.Size = New System.Drawing.Size(370, 729)
        Me.gpParam.TabIndex = 2
        Me.gpParam.TabStop = False
        Me.gpParam.Text = "パラメータ"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.tabType)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 151)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(364, 575)
        Me.Panel5.TabIndex = 5
        '
        'tabType
        '
        Me.tabType.Controls.Add(Me.tabMove)
        Me.tabType.Controls.Add(Me.tabMove2)
        Me.tabType.Controls.Add(Me.tabRotate)
        Me.tabType.Controls.Add(Me.tabScale)
        Me.tabType.Controls.Add(Me.tabPattern)
        Me.tabType.Controls.Add(Me.tabColor)
        Me.tabType.Controls.Add(Me.tabMouseMove)
        Me.tabType.Controls.Add(Me.tabParticle)
        Me.tabType.Controls.Add(Me.tabEffect)
        Me.tabType.Controls.Add(Me.tabOther)
        Me.tabType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabType.Location = New System.Drawing.Point(0, 0)
        Me.tabType.Multiline = True
        Me.tabType.Name = "tabType"
        Me.tabType.SelectedIndex = 0
        Me.tabType.Size = New System.Drawing.Size(364, 575)
        Me.tabType.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabType.TabIndex = 3
        Me.tabType.TabStop = False
        '
        'tabMove
        '
        Me.tabMove.BackColor = System.Drawing.SystemColors.Control
        Me.tabMove.Controls.Add(Me.pnlSimple)
        Me.tabMove.Controls.Add(Me.rdMove_SimpleAnime)
        Me.tabMove.Controls.Add(Me.pnlMove_Func)
        Me.tabMove.Controls.Add(Me.rdMove_Func)
        Me.tabMove.Controls.Add(Me.pnlMove_Pos)
        Me.tabMove.Controls.Add(Me.rdMove_Add)
        Me.tabMove.Controls.Add(Me.rdMove_To)
        Me.tabMove.Location = New System.Drawing.Point(4, 40)
        Me.tabMove.Name = "tabMove"
        Me.tabMove.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMove.Size = New System.Drawing.Size(356, 531)
        Me.tabMove.TabIndex = 0
        Me.tabMove.Text = "移動"
        '
        'pnlSimple
        '
        Me.pnlSimple.Controls.Add(Me.chkMove_Simple_Turn)
        Me.pnlSimple.Controls.Add(Me.numMove_Simple_Size)
        Me.pnlSimple.Controls.Add(Me.l14)
        Me.pnlSimple.Controls.Add(Me.numMove_Simple_Speed)
        Me.pnlSimple.Controls.Add(Me.l13)
        Me.pnlSimple.Controls.Add(Me.cmbMove_Simple)
        Me.pnlSimple.Location = New System.Drawing.Point(127, 96)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(187, 98)
        Me.pnlSimple.TabIndex = 66
        Me.pnlSimple.TabStop = False
        '
        'chkMove_Simple_Turn
        '
        Me.chkMove_Simple_Turn.AutoSize = True
        Me.chkMove_Simple_Turn.Location = New System.Drawing.Point(131, 16)
        Me.chkMove_Simple_Turn.Name = "chkMove_Simple_Turn"
        Me.chkMove_Simple_Turn.Size = New System.Drawing.Size(48, 16)
        Me.chkMove_Simple_Turn.TabIndex = 25
        Me.chkMove_Simple_Turn.TabStop = False
        Me.chkMove_Simple_Turn.Text = "反転"
        Me.chkMove_Simple_Turn.UseVisualStyleBackColor = True
        '
        'numMove_Simple_Size
        '
        Me.numMove_Simple_Size.DecimalPlaces = 3
        Me.numMove_Simple_Size.Location = New System.Drawing.Point(51, 69)
        Me.numMove_Simple_Size.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove_Simple_Size.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove_Simple_Size.Name = "numMove_Simple_Size"
        Me.numMove_Simple_Size.Size = New System.Drawing.Size(75, 19)
        Me.numMove_Simple_Size.TabIndex = 27
        Me.numMove_Simple_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove_Simple_Size.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'l14
        '
        Me.l14.AutoSize = True
        Me.l14.Location = New System.Drawing.Point(7, 71)
        Me.l14.Name = "l14"
        Me.l14.Size = New System.Drawing.Size(29, 12)
        Me.l14.TabIndex = 67
        Me.l14.Text = "半径"
        '
        'numMove_Simple_Speed
        '
        Me.numMove_Simple_Speed.DecimalPlaces = 3
        Me.numMove_Simple_Speed.Location = New System.Drawing.Point(51, 44)
        Me.numMove_Simple_Speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove_Simple_Speed.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove_Simple_Speed.Name = "numMove_Simple_Speed"
        Me.numMove_Simple_Speed.Size = New System.Drawing.Size(75, 19)
        Me.numMove_Simple_Speed.TabIndex = 26
        Me.numMove_Simple_Speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove_Simple_Speed.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'l13
        '
        Me.l13.AutoSize = True
        Me.l13.Location = New System.Drawing.Point(7, 46)
        Me.l13.Name = "l13"
        Me.l13.Size = New System.Drawing.Size(29, 12)
        Me.l13.TabIndex = 65
        Me.l13.Text = "速度"
        '
        'cmbMove_Simple
        '
        Me.cmbMove_Simple.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMove_Simple.FormattingEnabled = True
        Me.cmbMove_Simple.Items.AddRange(New Object() {"ぐるぐる"})
        Me.cmbMove_Simple.Location = New System.Drawing.Point(9, 14)
        Me.cmbMove_Simple.Name = "cmbMove_Simple"
        Me.cmbMove_Simple.Size = New System.Drawing.Size(117, 20)
        Me.cmbMove_Simple.TabIndex = 24
        '
        'rdMove_SimpleAnime
        '
        Me.rdMove_SimpleAnime.AutoSize = True
        Me.rdMove_SimpleAnime.Location = New System.Drawing.Point(8, 107)
        Me.rdMove_SimpleAnime.Name = "rdMove_SimpleAnime"
        Me.rdMove_SimpleAnime.Size = New System.Drawing.Size(87, 16)
        Me.rdMove_SimpleAnime.TabIndex = 2
        Me.rdMove_SimpleAnime.Text = "シンプルアニメ"
        Me.rdMove_SimpleAnime.UseVisualStyleBackColor = True
        '
        'pnlMove_Func
        '
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_n_def)
        Me.pnlMove_Func.Controls.Add(Me.btnMove_Func_setPos)
        Me.pnlMove_Func.Controls.Add(Me.l15)
        Me.pnlMove_Func.Controls.Add(Me.l18)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_b)
        Me.pnlMove_Func.Controls.Add(Me.l12)
        Me.pnlMove_Func.Controls.Add(Me.l17)
        Me.pnlMove_Func.Controls.Add(Me.l11)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_a)
        Me.pnlMove_Func.Controls.Add(Me.l9)
        Me.pnlMove_Func.Controls.Add(Me.l16)
        Me.pnlMove_Func.Controls.Add(Me.chkMove_Func_Z)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_n_add)
        Me.pnlMove_Func.Controls.Add(Me.chkMove_Func_Y)
        Me.pnlMove_Func.Controls.Add(Me.chkMove_Func_X)
        Me.pnlMove_Func.Controls.Add(Me.Label20)
        Me.pnlMove_Func.Controls.Add(Me.Label21)
        Me.pnlMove_Func.Controls.Add(Me.Label22)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_Hosei_X)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_Hosei_Z)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_Hosei_Y)
        Me.pnlMove_Func.Controls.Add(Me.Label19)
        Me.pnlMove_Func.Controls.Add(Me.Label18)
        Me.pnlMove_Func.Controls.Add(Me.Label17)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_Mul_X)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_Mul_Z)
        Me.pnlMove_Func.Controls.Add(Me.numMove_Func_Mul_Y)
        Me.pnlMove_Func.Controls.Add(Me.cmbMove_Func_Z)
        Me.pnlMove_Func.Controls.Add(Me.cmbMove_Func_Y)
        Me.pnlMove_Func.Controls.Add(Me.cmbMove_Func_X)
        Me.pnlMove_Func.Location = New System.Drawing.Point(4, 215)
        Me.pnlMove_Func.Name = "pnlMove_Func"
        Me.pnlMove_Func.Size = New System.Drawing.Size(352, 196)
        Me.pnlMove_Func.TabIndex = 37
        Me.pnlMove_Func.TabStop = False
        '
        'numMove_Func_n_def
        '
        Me.numMove_Func_n_def.DecimalPlaces = 3
        Me.numMove_Func_n_def.Location = New System.Drawing.Point(93, 104)
        Me.numMove_Func_n_def.Maximum = New Decimal(New Integer() {10000000, 0, 0, 196608})
        Me.numMove_Func_n_def.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147287040})
        Me.numMove_Func_n_def.Name = "numMove_Func_n_def"
        Me.numMove_Func_n_def.Size = New System.Drawing.Size(78, 19)
        Me.numMove_Func_n_def.TabIndex = 40
        Me.numMove_Func_n_def.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove_Func_n_def.Value = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        '
        'btnMove_Func_setPos
        '
        Me.btnMove_Func_setPos.Location = New System.Drawing.Point(284, 13)
        Me.btnMove_Func_setPos.Name = "btnMove_Func_setPos"
        Me.btnMove_Func_setPos.Size = New System.Drawing.Size(16, 16)
        Me.btnMove_Func_setPos.TabIndex = 64
        Me.btnMove_Func_setPos.TabStop = False
        Me.btnMove_Func_setPos.Text = " "
        Me.btnMove_Func_setPos.UseVisualStyleBackColor = True
        '
        'l15
        '
        Me.l15.AutoSize = True
        Me.l15.Location = New System.Drawing.Point(20, 106)
        Me.l15.Name = "l15"
        Me.l15.Size = New System.Drawing.Size(71, 12)
        Me.l15.TabIndex = 66
        Me.l15.Text = "θ 初期値 = "
        '
        'l18
        '
        Me.l18.AutoSize = True
        Me.l18.Location = New System.Drawing.Point(66, 169)
        Me.l18.Name = "l18"
        Me.l18.Size = New System.Drawing.Size(21, 12)
        Me.l18.TabIndex = 65
        Me.l18.Text = "b ="
        '
        'numMove_Func_b
        '
        Me.numMove_Func_b.Location = New System.Drawing.Point(93, 167)
        Me.numMove_Func_b.Maximum = New Decimal(New Integer() {10000000, 0, 0, 196608})
        Me.numMove_Func_b.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147287040})
        Me.numMove_Func_b.Name = "numMove_Func_b"
        Me.numMove_Func_b.Size = New System.Drawing.Size(78, 19)
        Me.numMove_Func_b.TabIndex = 43
        Me.numMove_Func_b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove_Func_b.Value = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        '
        'l12
        '
        Me.l12.AutoSize = True
        Me.l12.Location = New System.Drawing.Point(246, 15)
        Me.l12.Name = "l12"
        Me.l12.Size = New System.Drawing.Size(37, 12)
        Me.l12.TabIndex = 60
        Me.l12.Text = "[補正]"
        '
        'l17
        '
        Me.l17.AutoSize = True
        Me.l17.Location = New System.Drawing.Point(66, 147)
        Me.l17.Name = "l17"
        Me.l17.Size = New System.Drawing.Size(25, 12)
        Me.l17.TabIndex = 63
        Me.l17.Text = "a = "
        '
        'l11
        '
        Me.l11.AutoSize = True
        Me.l11.Location = New System.Drawing.Point(164, 15)
        Me.l11.Name = "l11"
        Me.l11.Size = New System.Drawing.Size(37, 12)
        Me.l11.TabIndex = 59
        Me.l11.Text = "[倍率]"
        '
        'numMove_Func_a
        '
        Me.numMove_Func_a.Location = New System.Drawing.Point(93, 145)
        Me.numMove_Func_a.Maximum = New Decimal(New Integer() {10000000, 0, 0, 196608})
        Me.numMove_Func_a.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147287040})
        Me.numMove_Func_a.Name = "numMove_Func_a"
        Me.numMove_Func_a.Size = New System.Drawing.Size(78, 19)
        Me.numMove_Func_a.TabIndex = 42
        Me.numMove_Func_a.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove_Func_a.Value = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        '
        'l9
        '
        Me.l9.AutoSize = True
        Me.l9.Location = New System.Drawing.Point(36, 15)
        Me.l9.Name = "l9"
        Me.l9.Size = New System.Drawing.Size(63, 12)
        Me.l9.TabIndex = 58
        Me.l9.Text = "[関数タイプ]"
        '
        'l16
        '
        Me.l16.AutoSize = True
        Me.l16.Location = New System.Drawing.Point(20, 127)
        Me.l16.Name = "l16"
        Me.l16.Size = New System.Drawing.Size(71, 12)
        Me.l16.TabIndex = 61
        Me.l16.Text = "θ 加算値 = "
        '
        'chkMove_Func_Z
        '
        Me.chkMove_Func_Z.AutoSize = True
        Me.chkMove_Func_Z.Location = New System.Drawing.Point(4, 75)
        Me.chkMove_Func_Z.Name = "chkMove_Func_Z"
        Me.chkMove_Func_Z.Size = New System.Drawing.Size(31, 16)
        Me.chkMove_Func_Z.TabIndex = 36
        Me.chkMove_Func_Z.Text = "Z"
        Me.chkMove_Func_Z.UseVisualStyleBackColor = True
        '
        'numMove_Func_n_add
        '
        Me.numMove_Func_n_add.DecimalPlaces = 3
        Me.numMove_Func_n_add.Location = New System.Drawing.Point(93, 125)
        Me.numMove_Func_n_add.Maximum = New Decimal(New Integer() {10000000, 0, 0, 196608})
        Me.numMove_Func_n_add.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147287040})
        Me.numMove_Func_n_add.Name = "numMove_Func_n_add"
        Me.numMove_Func_n_add.Size = New System.Drawing.Size(78, 19)
        Me.numMove_Func_n_add.TabIndex = 41
        Me.numMove_Func_n_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove_Func_n_add.Value = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        '
        'chkMove_Func_Y
        '
        Me.chkMove_Func_Y.AutoSize = True
        Me.chkMove_Func_Y.Location = New System.Drawing.Point(4, 53)
        Me.chkMove_Func_Y.Name = "chkMove_Func_Y"
        Me.chkMove_Func_Y.Size = New System.Drawing.Size(31, 16)
        Me.chkMove_Func_Y.TabIndex = 32
        Me.chkMove_Func_Y.Text = "Y"
        Me.chkMove_Func_Y.UseVisualStyleBackColor = True
        '
        'chkMove_Func_X
        '
        Me.chkMove_Func_X.AutoSize = True
        Me.chkMove_Func_X.Location = New System.Drawing.Point(4, 32)
        Me.chkMove_Func_X.Name = "chkMove_Func_X"
        Me.chkMove_Func_X.Size = New System.Drawing.Size(31, 16)
        Me.chkMove_Func_X.TabIndex = 28
        Me.chkMove_Func_X.Text = "X"
        Me.chkMove_Func_X.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(231, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "＋"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(231, 54)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 12)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "＋"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(231, 33)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "＋"
        '
        'numMove_Func_Hosei_X
        '
        Me.numMove_Func_Hosei_X.DecimalPlaces = 3
        Me.numMove_Func_Hosei_X.Location = New System.Drawing.Point(248, 30)
        Me.numMove_Func_Hosei_X.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Func_Hosei_X.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Func_Hosei_X.Name = "numMove_Func_Hosei_X"
        Me.numMove_Func_Hosei_X.Size = New System.Drawing.Size(68, 19)
        Me.numMove_Func_Hosei_X.TabIndex = 31
        Me.numMove_Func_Hosei_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numMove_Func_Hosei_Z
        '
        Me.numMove_Func_Hosei_Z.DecimalPlaces = 3
        Me.numMove_Func_Hosei_Z.Location = New System.Drawing.Point(248, 72)
        Me.numMove_Func_Hosei_Z.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Func_Hosei_Z.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Func_Hosei_Z.Name = "numMove_Func_Hosei_Z"
        Me.numMove_Func_Hosei_Z.Size = New System.Drawing.Size(68, 19)
        Me.numMove_Func_Hosei_Z.TabIndex = 39
        Me.numMove_Func_Hosei_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numMove_Func_Hosei_Y
        '
        Me.numMove_Func_Hosei_Y.DecimalPlaces = 3
        Me.numMove_Func_Hosei_Y.Location = New System.Drawing.Point(248, 51)
        Me.numMove_Func_Hosei_Y.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Func_Hosei_Y.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Func_Hosei_Y.Name = "numMove_Func_Hosei_Y"
        Me.numMove_Func_Hosei_Y.Size = New System.Drawing.Size(68, 19)
        Me.numMove_Func_Hosei_Y.TabIndex = 35
        Me.numMove_Func_Hosei_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(149, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "×"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(149, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 12)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "×"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(149, 33)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 12)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "×"
        '
        'numMove_Func_Mul_X
        '
        Me.numMove_Func_Mul_X.DecimalPlaces = 3
        Me.numMove_Func_Mul_X.Location = New System.Drawing.Point(166, 30)
        Me.numMove_Func_Mul_X.Maximum = New Decimal(New Integer() {10000000, 0, 0, 196608})
        Me.numMove_Func_Mul_X.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147287040})
        Me.numMove_Func_Mul_X.Name = "numMove_Func_Mul_X"
        Me.numMove_Func_Mul_X.Size = New System.Drawing.Size(67, 19)
        Me.numMove_Func_Mul_X.TabIndex = 30
        Me.numMove_Func_Mul_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numMove_Func_Mul_Z
        '
        Me.numMove_Func_Mul_Z.DecimalPlaces = 3
        Me.numMove_Func_Mul_Z.Location = New System.Drawing.Point(166, 72)
        Me.numMove_Func_Mul_Z.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Func_Mul_Z.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Func_Mul_Z.Name = "numMove_Func_Mul_Z"
        Me.numMove_Func_Mul_Z.Size = New System.Drawing.Size(67, 19)
        Me.numMove_Func_Mul_Z.TabIndex = 38
        Me.numMove_Func_Mul_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numMove_Func_Mul_Y
        '
        Me.numMove_Func_Mul_Y.DecimalPlaces = 3
        Me.numMove_Func_Mul_Y.Location = New System.Drawing.Point(166, 51)
        Me.numMove_Func_Mul_Y.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Func_Mul_Y.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Func_Mul_Y.Name = "numMove_Func_Mul_Y"
        Me.numMove_Func_Mul_Y.Size = New System.Drawing.Size(67, 19)
        Me.numMove_Func_Mul_Y.TabIndex = 34
        Me.numMove_Func_Mul_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbMove_Func_Z
        '
        Me.cmbMove_Func_Z.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMove_Func_Z.DropDownWidth = 150
        Me.cmbMove_Func_Z.FormattingEnabled = True
        Me.cmbMove_Func_Z.Location = New System.Drawing.Point(38, 72)
        Me.cmbMove_Func_Z.Name = "cmbMove_Func_Z"
        Me.cmbMove_Func_Z.Size = New System.Drawing.Size(111, 20)
        Me.cmbMove_Func_Z.TabIndex = 37
        '
        'cmbMove_Func_Y
        '
        Me.cmbMove_Func_Y.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMove_Func_Y.DropDownWidth = 150
        Me.cmbMove_Func_Y.FormattingEnabled = True
        Me.cmbMove_Func_Y.Location = New System.Drawing.Point(38, 51)
        Me.cmbMove_Func_Y.Name = "cmbMove_Func_Y"
        Me.cmbMove_Func_Y.Size = New System.Drawing.Size(111, 20)
        Me.cmbMove_Func_Y.TabIndex = 33
        '
        'cmbMove_Func_X
        '
        Me.cmbMove_Func_X.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMove_Func_X.DropDownWidth = 150
        Me.cmbMove_Func_X.FormattingEnabled = True
        Me.cmbMove_Func_X.Items.AddRange(New Object() {"SIN(f)", "COS(f)", "SIN(f)+COS(f)"})
        Me.cmbMove_Func_X.Location = New System.Drawing.Point(38, 30)
        Me.cmbMove_Func_X.Name = "cmbMove_Func_X"
        Me.cmbMove_Func_X.Size = New System.Drawing.Size(111, 20)
        Me.cmbMove_Func_X.TabIndex = 29
        '
        'rdMove_Func
        '
        Me.rdMove_Func.AutoSize = True
        Me.rdMove_Func.Location = New System.Drawing.Point(6, 200)
        Me.rdMove_Func.Name = "rdMove_Func"
        Me.rdMove_Func.Size = New System.Drawing.Size(47, 16)
        Me.rdMove_Func.TabIndex = 17
        Me.rdMove_Func.Text = "関数"
        Me.rdMove_Func.UseVisualStyleBackColor = True
        '
        'pnlMove_Pos
        '
        Me.pnlMove_Pos.Controls.Add(Me.chkMove_Z)
        Me.pnlMove_Pos.Controls.Add(Me.numMove_X)
        Me.pnlMove_Pos.Controls.Add(Me.chkMove_Y)
        Me.pnlMove_Pos.Controls.Add(Me.numMove_Z)
        Me.pnlMove_Pos.Controls.Add(Me.chkMove_X)
        Me.pnlMove_Pos.Controls.Add(Me.numMove_Y)
        Me.pnlMove_Pos.Location = New System.Drawing.Point(127, 5)
        Me.pnlMove_Pos.Name = "pnlMove_Pos"
        Me.pnlMove_Pos.Size = New System.Drawing.Size(125, 85)
        Me.pnlMove_Pos.TabIndex = 34
        Me.pnlMove_Pos.TabStop = False
        '
        'chkMove_Z
        '
        Me.chkMove_Z.AutoSize = True
        Me.chkMove_Z.Location = New System.Drawing.Point(9, 59)
        Me.chkMove_Z.Name = "chkMove_Z"
        Me.chkMove_Z.Size = New System.Drawing.Size(31, 16)
        Me.chkMove_Z.TabIndex = 22
        Me.chkMove_Z.Text = "Z"
        Me.chkMove_Z.UseVisualStyleBackColor = True
        '
        'numMove_X
        '
        Me.numMove_X.Location = New System.Drawing.Point(42, 14)
        Me.numMove_X.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_X.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_X.Name = "numMove_X"
        Me.numMove_X.Size = New System.Drawing.Size(68, 19)
        Me.numMove_X.TabIndex = 19
        Me.numMove_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkMove_Y
        '
        Me.chkMove_Y.AutoSize = True
        Me.chkMove_Y.Location = New System.Drawing.Point(9, 37)
        Me.chkMove_Y.Name = "chkMove_Y"
        Me.chkMove_Y.Size = New System.Drawing.Size(31, 16)
        Me.chkMove_Y.TabIndex = 20
        Me.chkMove_Y.Text = "Y"
        Me.chkMove_Y.UseVisualStyleBackColor = True
        '
        'numMove_Z
        '
        Me.numMove_Z.Location = New System.Drawing.Point(42, 59)
        Me.numMove_Z.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Z.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Z.Name = "numMove_Z"
        Me.numMove_Z.Size = New System.Drawing.Size(68, 19)
        Me.numMove_Z.TabIndex = 23
        Me.numMove_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkMove_X
        '
        Me.chkMove_X.AutoSize = True
        Me.chkMove_X.Location = New System.Drawing.Point(9, 14)
        Me.chkMove_X.Name = "chkMove_X"
        Me.chkMove_X.Size = New System.Drawing.Size(31, 16)
        Me.chkMove_X.TabIndex = 18
        Me.chkMove_X.Text = "X"
        Me.chkMove_X.UseVisualStyleBackColor = True
        '
        'numMove_Y
        '
        Me.numMove_Y.Location = New System.Drawing.Point(42, 37)
        Me.numMove_Y.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numMove_Y.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numMove_Y.Name = "numMove_Y"
        Me.numMove_Y.Size = New System.Drawing.Size(68, 19)
        Me.numMove_Y.TabIndex = 21
        Me.numMove_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdMove_Add
        '
        Me.rdMove_Add.AutoSize = True
        Me.rdMove_Add.Location = New System.Drawing.Point(8, 50)
        Me.rdMove_Add.Name = "rdMove_Add"
        Me.rdMove_Add.Size = New System.Drawing.Size(68, 16)
        Me.rdMove_Add.TabIndex = 1
        Me.rdMove_Add.Text = "値を加算"
        Me.rdMove_Add.UseVisualStyleBackColor = True
        '
        'rdMove_To
        '
        Me.rdMove_To.AutoSize = True
        Me.rdMove_To.Checked = True
        Me.rdMove_To.Location = New System.Drawing.Point(8, 22)
        Me.rdMove_To.Name = "rdMove_To"
        Me.rdMove_To.Size = New System.Drawing.Size(104, 16)
        Me.rdMove_To.TabIndex = 0
        Me.rdMove_To.TabStop = True
        Me.rdMove_To.Text = "指定位置に移動"
        Me.rdMove_To.UseVisualStyleBackColor = True
        '
        'tabMove2
        '
        Me.tabMove2.BackColor = System.Drawing.SystemColors.Control
        Me.tabMove2.Controls.Add(Me.Label32)
        Me.tabMove2.Controls.Add(Me.gpMove2_Parts)
        Me.tabMove2.Controls.Add(Me.rdMove2_Parts)
        Me.tabMove2.Controls.Add(Me.gpMove2_Dir)
        Me.tabMove2.Controls.Add(Me.rdMove2_Direction)
        Me.tabMove2.Location = New System.Drawing.Point(4, 40)
        Me.tabMove2.Name = "tabMove2"
        Me.tabMove2.Size = New System.Drawing.Size(356, 531)
        Me.tabMove2.TabIndex = 6
        Me.tabMove2.Text = "移動2"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 287)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(204, 12)
        Me.Label32.TabIndex = 81
        Me.Label32.Text = "※この機能は2Dパーツのみ対応しています"
        '
        'gpMove2_Parts
        '
        Me.gpMove2_Parts.Controls.Add(Me.Label48)
        Me.gpMove2_Parts.Controls.Add(Me.cmbMove2_Parts_Name)
        Me.gpMove2_Parts.Controls.Add(Me.numMove2_Parts_Speed)
        Me.gpMove2_Parts.Controls.Add(Me.Label52)
        Me.gpMove2_Parts.Location = New System.Drawing.Point(155, 138)
        Me.gpMove2_Parts.Name = "gpMove2_Parts"
        Me.gpMove2_Parts.Size = New System.Drawing.Size(171, 84)
        Me.gpMove2_Parts.TabIndex = 72
        Me.gpMove2_Parts.TabStop = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 46)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(46, 12)
        Me.Label48.TabIndex = 71
        Me.Label48.Text = "パーツ名"
        '
        'cmbMove2_Parts_Name
        '
        Me.cmbMove2_Parts_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMove2_Parts_Name.FormattingEnabled = True
        Me.cmbMove2_Parts_Name.Location = New System.Drawing.Point(60, 43)
        Me.cmbMove2_Parts_Name.Name = "cmbMove2_Parts_Name"
        Me.cmbMove2_Parts_Name.Size = New System.Drawing.Size(102, 20)
        Me.cmbMove2_Parts_Name.TabIndex = 4
        '
        'numMove2_Parts_Speed
        '
        Me.numMove2_Parts_Speed.DecimalPlaces = 3
        Me.numMove2_Parts_Speed.Location = New System.Drawing.Point(88, 18)
        Me.numMove2_Parts_Speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove2_Parts_Speed.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove2_Parts_Speed.Name = "numMove2_Parts_Speed"
        Me.numMove2_Parts_Speed.Size = New System.Drawing.Size(75, 19)
        Me.numMove2_Parts_Speed.TabIndex = 68
        Me.numMove2_Parts_Speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove2_Parts_Speed.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(10, 20)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(29, 12)
        Me.Label52.TabIndex = 70
        Me.Label52.Text = "速度"
        '
        'rdMove2_Parts
        '
        Me.rdMove2_Parts.AutoSize = True
        Me.rdMove2_Parts.Location = New System.Drawing.Point(6, 154)
        Me.rdMove2_Parts.Name = "rdMove2_Parts"
        Me.rdMove2_Parts.Size = New System.Drawing.Size(143, 16)
        Me.rdMove2_Parts.TabIndex = 71
        Me.rdMove2_Parts.Text = "指定パーツの方向に移動"
        Me.rdMove2_Parts.UseVisualStyleBackColor = True
        '
        'gpMove2_Dir
        '
        Me.gpMove2_Dir.Controls.Add(Me.Label45)
        Me.gpMove2_Dir.Controls.Add(Me.Label46)
        Me.gpMove2_Dir.Controls.Add(Me.Label47)
        Me.gpMove2_Dir.Controls.Add(Me.numMove2_Direction_HoseiZ)
        Me.gpMove2_Dir.Controls.Add(Me.numMove2_Direction_HoseiY)
        Me.gpMove2_Dir.Controls.Add(Me.numMove2_Direction_HoseiX)
        Me.gpMove2_Dir.Controls.Add(Me.numMove2_Direction_Speed)
        Me.gpMove2_Dir.Controls.Add(Me.Label42)
        Me.gpMove2_Dir.Controls.Add(Me.Label44)
        Me.gpMove2_Dir.Location = New System.Drawing.Point(155, 19)
        Me.gpMove2_Dir.Name = "gpMove2_Dir"
        Me.gpMove2_Dir.Size = New System.Drawing.Size(171, 113)
        Me.gpMove2_Dir.TabIndex = 70
        Me.gpMove2_Dir.TabStop = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(71, 64)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(12, 12)
        Me.Label45.TabIndex = 75
        Me.Label45.Text = "Y"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(71, 83)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(12, 12)
        Me.Label46.TabIndex = 76
        Me.Label46.Text = "Z"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(71, 45)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(12, 12)
        Me.Label47.TabIndex = 74
        Me.Label47.Text = "X"
        '
        'numMove2_Direction_HoseiZ
        '
        Me.numMove2_Direction_HoseiZ.DecimalPlaces = 3
        Me.numMove2_Direction_HoseiZ.Location = New System.Drawing.Point(88, 81)
        Me.numMove2_Direction_HoseiZ.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove2_Direction_HoseiZ.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove2_Direction_HoseiZ.Name = "numMove2_Direction_HoseiZ"
        Me.numMove2_Direction_HoseiZ.Size = New System.Drawing.Size(75, 19)
        Me.numMove2_Direction_HoseiZ.TabIndex = 73
        Me.numMove2_Direction_HoseiZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove2_Direction_HoseiZ.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numMove2_Direction_HoseiY
        '
        Me.numMove2_Direction_HoseiY.DecimalPlaces = 3
        Me.numMove2_Direction_HoseiY.Location = New System.Drawing.Point(88, 62)
        Me.numMove2_Direction_HoseiY.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove2_Direction_HoseiY.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove2_Direction_HoseiY.Name = "numMove2_Direction_HoseiY"
        Me.numMove2_Direction_HoseiY.Size = New System.Drawing.Size(75, 19)
        Me.numMove2_Direction_HoseiY.TabIndex = 72
        Me.numMove2_Direction_HoseiY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove2_Direction_HoseiY.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numMove2_Direction_HoseiX
        '
        Me.numMove2_Direction_HoseiX.DecimalPlaces = 3
        Me.numMove2_Direction_HoseiX.Location = New System.Drawing.Point(88, 43)
        Me.numMove2_Direction_HoseiX.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove2_Direction_HoseiX.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove2_Direction_HoseiX.Name = "numMove2_Direction_HoseiX"
        Me.numMove2_Direction_HoseiX.Size = New System.Drawing.Size(75, 19)
        Me.numMove2_Direction_HoseiX.TabIndex = 69
        Me.numMove2_Direction_HoseiX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove2_Direction_HoseiX.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numMove2_Direction_Speed
        '
        Me.numMove2_Direction_Speed.DecimalPlaces = 3
        Me.numMove2_Direction_Speed.Location = New System.Drawing.Point(88, 18)
        Me.numMove2_Direction_Speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMove2_Direction_Speed.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMove2_Direction_Speed.Name = "numMove2_Direction_Speed"
        Me.numMove2_Direction_Speed.Size = New System.Drawing.Size(75, 19)
        Me.numMove2_Direction_Speed.TabIndex = 68
        Me.numMove2_Direction_Speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMove2_Direction_Speed.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(10, 45)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(53, 12)
        Me.Label42.TabIndex = 71
        Me.Label42.Text = "角度補正"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 20)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 12)
        Me.Label44.TabIndex = 70
        Me.Label44.Text = "速度"
        '
        'rdMove2_Direction
        '
        Me.rdMove2_Direction.AutoSize = True
        Me.rdMove2_Direction.Location = New System.Drawing.Point(6, 35)
        Me.rdMove2_Direction.Name = "rdMove2_Direction"
        Me.rdMove2_Direction.Size = New System.Drawing.Size(114, 16)
        Me.rdMove2_Direction.TabIndex = 69
        Me.rdMove2_Direction.Text = "現在の方向に移動"
        Me.rdMove2_Direction.UseVisualStyleBackColor = True
        '
        'tabRotate
        '
        Me.tabRotate.BackColor = System.Drawing.SystemColors.Control
        Me.tabRotate.Controls.Add(Me.pnlRotate_Simple)
        Me.tabRotate.Controls.Add(Me.rdRotate_Simple)
        Me.tabRotate.Controls.Add(Me.pnlRotate)
        Me.tabRotate.Controls.Add(Me.rdRotate_Add)
        Me.tabRotate.Controls.Add(Me.rdRotate_To)
        Me.tabRotate.Location = New System.Drawing.Point(4, 40)
        Me.tabRotate.Name = "tabRotate"
        Me.tabRotate.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRotate.Size = New System.Drawing.Size(356, 531)
        Me.tabRotate.TabIndex = 1
        Me.tabRotate.Text = "回転"
        '
        'pnlRotate_Simple
        '
        Me.pnlRotate_Simple.Controls.Add(Me.numRotate_Simple_Angle)
        Me.pnlRotate_Simple.Controls.Add(Me.Label13)
        Me.pnlRotate_Simple.Controls.Add(Me.numRotate_Simple_MIN)
        Me.pnlRotate_Simple.Controls.Add(Me.Label28)
        Me.pnlRotate_Simple.Controls.Add(Me.numRotate_Simple_MAX)
        Me.pnlRotate_Simple.Controls.Add(Me.Label27)
        Me.pnlRotate_Simple.Controls.Add(Me.chkRotate_Simple_Turn)
        Me.pnlRotate_Simple.Controls.Add(Me.numRotate_Simple_Speed)
        Me.pnlRotate_Simple.Controls.Add(Me.Label24)
        Me.pnlRotate_Simple.Controls.Add(Me.cmbRotate_Simple)
        Me.pnlRotate_Simple.Location = New System.Drawing.Point(118, 97)
        Me.pnlRotate_Simple.Name = "pnlRotate_Simple"
        Me.pnlRotate_Simple.Size = New System.Drawing.Size(187, 154)
        Me.pnlRotate_Simple.TabIndex = 68
        Me.pnlRotate_Simple.TabStop = False
        '
        'numRotate_Simple_Angle
        '
        Me.numRotate_Simple_Angle.DecimalPlaces = 3
        Me.numRotate_Simple_Angle.Location = New System.Drawing.Point(63, 119)
        Me.numRotate_Simple_Angle.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numRotate_Simple_Angle.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numRotate_Simple_Angle.Name = "numRotate_Simple_Angle"
        Me.numRotate_Simple_Angle.Size = New System.Drawing.Size(75, 19)
        Me.numRotate_Simple_Angle.TabIndex = 9
        Me.numRotate_Simple_Angle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numRotate_Simple_Angle.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 121)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "角度"
        '
        'numRotate_Simple_MIN
        '
        Me.numRotate_Simple_MIN.DecimalPlaces = 3
        Me.numRotate_Simple_MIN.Location = New System.Drawing.Point(63, 69)
        Me.numRotate_Simple_MIN.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numRotate_Simple_MIN.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numRotate_Simple_MIN.Name = "numRotate_Simple_MIN"
        Me.numRotate_Simple_MIN.Size = New System.Drawing.Size(75, 19)
        Me.numRotate_Simple_MIN.TabIndex = 5
        Me.numRotate_Simple_MIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numRotate_Simple_MIN.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 71)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "最小速度"
        '
        'numRotate_Simple_MAX
        '
        Me.numRotate_Simple_MAX.DecimalPlaces = 3
        Me.numRotate_Simple_MAX.Location = New System.Drawing.Point(63, 94)
        Me.numRotate_Simple_MAX.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numRotate_Simple_MAX.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numRotate_Simple_MAX.Name = "numRotate_Simple_MAX"
        Me.numRotate_Simple_MAX.Size = New System.Drawing.Size(75, 19)
        Me.numRotate_Simple_MAX.TabIndex = 7
        Me.numRotate_Simple_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numRotate_Simple_MAX.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 96)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "最大速度"
        '
        'chkRotate_Simple_Turn
        '
        Me.chkRotate_Simple_Turn.AutoSize = True
        Me.chkRotate_Simple_Turn.Location = New System.Drawing.Point(131, 16)
        Me.chkRotate_Simple_Turn.Name = "chkRotate_Simple_Turn"
        Me.chkRotate_Simple_Turn.Size = New System.Drawing.Size(48, 16)
        Me.chkRotate_Simple_Turn.TabIndex = 1
        Me.chkRotate_Simple_Turn.TabStop = False
        Me.chkRotate_Simple_Turn.Text = "反転"
        Me.chkRotate_Simple_Turn.UseVisualStyleBackColor = True
        '
        'numRotate_Simple_Speed
        '
        Me.numRotate_Simple_Speed.DecimalPlaces = 3
        Me.numRotate_Simple_Speed.Location = New System.Drawing.Point(63, 44)
        Me.numRotate_Simple_Speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numRotate_Simple_Speed.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numRotate_Simple_Speed.Name = "numRotate_Simple_Speed"
        Me.numRotate_Simple_Speed.Size = New System.Drawing.Size(75, 19)
        Me.numRotate_Simple_Speed.TabIndex = 3
        Me.numRotate_Simple_Speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numRotate_Simple_Speed.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 12)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "速度"
        '
        'cmbRotate_Simple
        '
        Me.cmbRotate_Simple.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotate_Simple.FormattingEnabled = True
        Me.cmbRotate_Simple.Items.AddRange(New Object() {"ぐるぐる"})
        Me.cmbRotate_Simple.Location = New System.Drawing.Point(9, 14)
        Me.cmbRotate_Simple.Name = "cmbRotate_Simple"
        Me.cmbRotate_Simple.Size = New System.Drawing.Size(117, 20)
        Me.cmbRotate_Simple.TabIndex = 0
        '
        'rdRotate_Simple
        '
        Me.rdRotate_Simple.AutoSize = True
        Me.rdRotate_Simple.Location = New System.Drawing.Point(9, 111)
        Me.rdRotate_Simple.Name = "rdRotate_Simple"
        Me.rdRotate_Simple.Size = New System.Drawing.Size(87, 16)
        Me.rdRotate_Simple.TabIndex = 2
        Me.rdRotate_Simple.Text = "シンプルアニメ"
        Me.rdRotate_Simple.UseVisualStyleBackColor = True
        '
        'pnlRotate
        '
        Me.pnlRotate.Controls.Add(Me.chkRotate_Z)
        Me.pnlRotate.Controls.Add(Me.numRotate_X)
        Me.pnlRotate.Controls.Add(Me.chkRotate_Y)
        Me.pnlRotate.Controls.Add(Me.numRotate_Z)
        Me.pnlRotate.Controls.Add(Me.chkRotate_X)
        Me.pnlRotate.Controls.Add(Me.numRotate_Y)
        Me.pnlRotate.Location = New System.Drawing.Point(127, 5)
        Me.pnlRotate.Name = "pnlRotate"
        Me.pnlRotate.Size = New System.Drawing.Size(125, 85)
        Me.pnlRotate.TabIndex = 37
        Me.pnlRotate.TabStop = False
        '
        'chkRotate_Z
        '
        Me.chkRotate_Z.AutoSize = True
        Me.chkRotate_Z.Location = New System.Drawing.Point(9, 59)
        Me.chkRotate_Z.Name = "chkRotate_Z"
        Me.chkRotate_Z.Size = New System.Drawing.Size(31, 16)
        Me.chkRotate_Z.TabIndex = 4
        Me.chkRotate_Z.Text = "Z"
        Me.chkRotate_Z.UseVisualStyleBackColor = True
        '
        'numRotate_X
        '
        Me.numRotate_X.DecimalPlaces = 3
        Me.numRotate_X.Location = New System.Drawing.Point(42, 14)
        Me.numRotate_X.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numRotate_X.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numRotate_X.Name = "numRotate_X"
        Me.numRotate_X.Size = New System.Drawing.Size(68, 19)
        Me.numRotate_X.TabIndex = 1
        Me.numRotate_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRotate_Y
        '
        Me.chkRotate_Y.AutoSize = True
        Me.chkRotate_Y.Location = New System.Drawing.Point(9, 37)
        Me.chkRotate_Y.Name = "chkRotate_Y"
        Me.chkRotate_Y.Size = New System.Drawing.Size(31, 16)
        Me.chkRotate_Y.TabIndex = 2
        Me.chkRotate_Y.Text = "Y"
        Me.chkRotate_Y.UseVisualStyleBackColor = True
        '
        'numRotate_Z
        '
        Me.numRotate_Z.DecimalPlaces = 3
        Me.numRotate_Z.Location = New System.Drawing.Point(42, 59)
        Me.numRotate_Z.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numRotate_Z.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numRotate_Z.Name = "numRotate_Z"
        Me.numRotate_Z.Size = New System.Drawing.Size(68, 19)
        Me.numRotate_Z.TabIndex = 5
        Me.numRotate_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRotate_X
        '
        Me.chkRotate_X.AutoSize = True
        Me.chkRotate_X.Location = New System.Drawing.Point(9, 14)
        Me.chkRotate_X.Name = "chkRotate_X"
        Me.chkRotate_X.Size = New System.Drawing.Size(31, 16)
        Me.chkRotate_X.TabIndex = 0
        Me.chkRotate_X.Text = "X"
        Me.chkRotate_X.UseVisualStyleBackColor = True
        '
        'numRotate_Y
        '
        Me.numRotate_Y.DecimalPlaces = 3
        Me.numRotate_Y.Location = New System.Drawing.Point(42, 37)
        Me.numRotate_Y.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numRotate_Y.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numRotate_Y.Name = "numRotate_Y"
        Me.numRotate_Y.Size = New System.Drawing.Size(68, 19)
        Me.numRotate_Y.TabIndex = 3
        Me.numRotate_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdRotate_Add
        '
        Me.rdRotate_Add.AutoSize = True
        Me.rdRotate_Add.Location = New System.Drawing.Point(8, 50)
        Me.rdRotate_Add.Name = "rdRotate_Add"
        Me.rdRotate_Add.Size = New System.Drawing.Size(68, 16)
        Me.rdRotate_Add.TabIndex = 1
        Me.rdRotate_Add.Text = "値を加算"
        Me.rdRotate_Add.UseVisualStyleBackColor = True
        '
        'rdRotate_To
        '
        Me.rdRotate_To.AutoSize = True
        Me.rdRotate_To.Checked = True
        Me.rdRotate_To.Location = New System.Drawing.Point(8, 22)
        Me.rdRotate_To.Name = "rdRotate_To"
        Me.rdRotate_To.Size = New System.Drawing.Size(104, 16)
        Me.rdRotate_To.TabIndex = 0
        Me.rdRotate_To.TabStop = True
        Me.rdRotate_To.Text = "指定角度に回転"
        Me.rdRotate_To.UseVisualStyleBackColor = True
        '
        'tabScale
        '
        Me.tabScale.BackColor = System.Drawing.SystemColors.Control
        Me.tabScale.Controls.Add(Me.pnlScale_Simple)
        Me.tabScale.Controls.Add(Me.rdScale_Simple)
        Me.tabScale.Controls.Add(Me.pnlScale)
        Me.tabScale.Controls.Add(Me.rdScale_Add)
        Me.tabScale.Controls.Add(Me.rdScale_To)
        Me.tabScale.Location = New System.Drawing.Point(4, 40)
        Me.tabScale.Name = "tabScale"
        Me.tabScale.Size = New System.Drawing.Size(356, 531)
        Me.tabScale.TabIndex = 2
        Me.tabScale.Text = "スケール"
        '
        'pnlScale_Simple
        '
        Me.pnlScale_Simple.Controls.Add(Me.numScale_Simple_MIN)
        Me.pnlScale_Simple.Controls.Add(Me.numScale_Simple_MAX)
        Me.pnlScale_Simple.Controls.Add(Me.numScale_Simple_Size)
        Me.pnlScale_Simple.Controls.Add(Me.Label30)
        Me.pnlScale_Simple.Controls.Add(Me.Label26)
        Me.pnlScale_Simple.Controls.Add(Me.Label29)
        Me.pnlScale_Simple.Controls.Add(Me.chkScale_Simple_Turn)
        Me.pnlScale_Simple.Controls.Add(Me.numScale_Simple_Speed)
        Me.pnlScale_Simple.Controls.Add(Me.Label10)
        Me.pnlScale_Simple.Controls.Add(Me.cmbScale_Simple)
        Me.pnlScale_Simple.Location = New System.Drawing.Point(127, 111)
        Me.pnlScale_Simple.Name = "pnlScale_Simple"
        Me.pnlScale_Simple.Size = New System.Drawing.Size(187, 155)
        Me.pnlScale_Simple.TabIndex = 73
        Me.pnlScale_Simple.TabStop = False
        '
        'numScale_Simple_MIN
        '
        Me.numScale_Simple_MIN.DecimalPlaces = 3
        Me.numScale_Simple_MIN.Location = New System.Drawing.Point(63, 69)
        Me.numScale_Simple_MIN.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numScale_Simple_MIN.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numScale_Simple_MIN.Name = "numScale_Simple_MIN"
        Me.numScale_Simple_MIN.Size = New System.Drawing.Size(75, 19)
        Me.numScale_Simple_MIN.TabIndex = 27
        Me.numScale_Simple_MIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numScale_Simple_MIN.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numScale_Simple_MAX
        '
        Me.numScale_Simple_MAX.DecimalPlaces = 3
        Me.numScale_Simple_MAX.Location = New System.Drawing.Point(63, 93)
        Me.numScale_Simple_MAX.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numScale_Simple_MAX.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numScale_Simple_MAX.Name = "numScale_Simple_MAX"
        Me.numScale_Simple_MAX.Size = New System.Drawing.Size(75, 19)
        Me.numScale_Simple_MAX.TabIndex = 28
        Me.numScale_Simple_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numScale_Simple_MAX.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numScale_Simple_Size
        '
        Me.numScale_Simple_Size.DecimalPlaces = 3
        Me.numScale_Simple_Size.Location = New System.Drawing.Point(63, 118)
        Me.numScale_Simple_Size.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numScale_Simple_Size.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numScale_Simple_Size.Name = "numScale_Simple_Size"
        Me.numScale_Simple_Size.Size = New System.Drawing.Size(75, 19)
        Me.numScale_Simple_Size.TabIndex = 29
        Me.numScale_Simple_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numScale_Simple_Size.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 95)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 73
        Me.Label30.Text = "最大"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 120)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 12)
        Me.Label26.TabIndex = 69
        Me.Label26.Text = "サイズ"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 71)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 12)
        Me.Label29.TabIndex = 75
        Me.Label29.Text = "最小"
        '
        'chkScale_Simple_Turn
        '
        Me.chkScale_Simple_Turn.AutoSize = True
        Me.chkScale_Simple_Turn.Location = New System.Drawing.Point(131, 16)
        Me.chkScale_Simple_Turn.Name = "chkScale_Simple_Turn"
        Me.chkScale_Simple_Turn.Size = New System.Drawing.Size(48, 16)
        Me.chkScale_Simple_Turn.TabIndex = 25
        Me.chkScale_Simple_Turn.TabStop = False
        Me.chkScale_Simple_Turn.Text = "反転"
        Me.chkScale_Simple_Turn.UseVisualStyleBackColor = True
        '
        'numScale_Simple_Speed
        '
        Me.numScale_Simple_Speed.DecimalPlaces = 3
        Me.numScale_Simple_Speed.Location = New System.Drawing.Point(63, 44)
        Me.numScale_Simple_Speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numScale_Simple_Speed.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numScale_Simple_Speed.Name = "numScale_Simple_Speed"
        Me.numScale_Simple_Speed.Size = New System.Drawing.Size(75, 19)
        Me.numScale_Simple_Speed.TabIndex = 26
        Me.numScale_Simple_Speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numScale_Simple_Speed.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "速度"
        '
        'cmbScale_Simple
        '
        Me.cmbScale_Simple.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScale_Simple.FormattingEnabled = True
        Me.cmbScale_Simple.Items.AddRange(New Object() {"ぐるぐる"})
        Me.cmbScale_Simple.Location = New System.Drawing.Point(9, 14)
        Me.cmbScale_Simple.Name = "cmbScale_Simple"
        Me.cmbScale_Simple.Size = New System.Drawing.Size(117, 20)
        Me.cmbScale_Simple.TabIndex = 24
        '
        'rdScale_Simple
        '
        Me.rdScale_Simple.AutoSize = True
        Me.rdScale_Simple.Location = New System.Drawing.Point(9, 111)
        Me.rdScale_Simple.Name = "rdScale_Simple"
        Me.rdScale_Simple.Size = New System.Drawing.Size(87, 16)
        Me.rdScale_Simple.TabIndex = 72
        Me.rdScale_Simple.Text = "シンプルアニメ"
        Me.rdScale_Simple.UseVisualStyleBackColor = True
        '
        'pnlScale
        '
        Me.pnlScale.Controls.Add(Me.chkScale_Z)
        Me.pnlScale.Controls.Add(Me.numScale_X)
        Me.pnlScale.Controls.Add(Me.chkScale_Y)
        Me.pnlScale.Controls.Add(Me.numScale_Z)
        Me.pnlScale.Controls.Add(Me.chkScale_X)
        Me.pnlScale.Controls.Add(Me.numScale_Y)
        Me.pnlScale.Location = New System.Drawing.Point(127, 5)
        Me.pnlScale.Name = "pnlScale"
        Me.pnlScale.Size = New System.Drawing.Size(138, 85)
        Me.pnlScale.TabIndex = 71
        Me.pnlScale.TabStop = False
        '
        'chkScale_Z
        '
        Me.chkScale_Z.AutoSize = True
        Me.chkScale_Z.Location = New System.Drawing.Point(9, 59)
        Me.chkScale_Z.Name = "chkScale_Z"
        Me.chkScale_Z.Size = New System.Drawing.Size(31, 16)
        Me.chkScale_Z.TabIndex = 22
        Me.chkScale_Z.Text = "Z"
        Me.chkScale_Z.UseVisualStyleBackColor = True
        '
        'numScale_X
        '
        Me.numScale_X.DecimalPlaces = 3
        Me.numScale_X.Location = New System.Drawing.Point(42, 14)
        Me.numScale_X.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numScale_X.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numScale_X.Name = "numScale_X"
        Me.numScale_X.Size = New System.Drawing.Size(68, 19)
        Me.numScale_X.TabIndex = 19
        Me.numScale_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkScale_Y
        '
        Me.chkScale_Y.AutoSize = True
        Me.chkScale_Y.Location = New System.Drawing.Point(9, 37)
        Me.chkScale_Y.Name = "chkScale_Y"
        Me.chkScale_Y.Size = New System.Drawing.Size(31, 16)
        Me.chkScale_Y.TabIndex = 20
        Me.chkScale_Y.Text = "Y"
        Me.chkScale_Y.UseVisualStyleBackColor = True
        '
        'numScale_Z
        '
        Me.numScale_Z.DecimalPlaces = 3
        Me.numScale_Z.Location = New System.Drawing.Point(42, 59)
        Me.numScale_Z.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numScale_Z.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numScale_Z.Name = "numScale_Z"
        Me.numScale_Z.Size = New System.Drawing.Size(68, 19)
        Me.numScale_Z.TabIndex = 23
        Me.numScale_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkScale_X
        '
        Me.chkScale_X.AutoSize = True
        Me.chkScale_X.Location = New System.Drawing.Point(9, 14)
        Me.chkScale_X.Name = "chkScale_X"
        Me.chkScale_X.Size = New System.Drawing.Size(31, 16)
        Me.chkScale_X.TabIndex = 18
        Me.chkScale_X.Text = "X"
        Me.chkScale_X.UseVisualStyleBackColor = True
        '
        'numScale_Y
        '
        Me.numScale_Y.DecimalPlaces = 3
        Me.numScale_Y.Location = New System.Drawing.Point(42, 37)
        Me.numScale_Y.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numScale_Y.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numScale_Y.Name = "numScale_Y"
        Me.numScale_Y.Size = New System.Drawing.Size(68, 19)
        Me.numScale_Y.TabIndex = 21
        Me.numScale_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdScale_Add
        '
        Me.rdScale_Add.AutoSize = True
        Me.rdScale_Add.Location = New System.Drawing.Point(8, 50)
        Me.rdScale_Add.Name = "rdScale_Add"
        Me.rdScale_Add.Size = New System.Drawing.Size(68, 16)
        Me.rdScale_Add.TabIndex = 70
        Me.rdScale_Add.Text = "値を加算"
        Me.rdScale_Add.UseVisualStyleBackColor = True
        '
        'rdScale_To
        '
        Me.rdScale_To.AutoSize = True
        Me.rdScale_To.Checked = True
        Me.rdScale_To.Location = New System.Drawing.Point(8, 22)
        Me.rdScale_To.Name = "rdScale_To"
        Me.rdScale_To.Size = New System.Drawing.Size(118, 16)
        Me.rdScale_To.TabIndex = 69
        Me.rdScale_To.TabStop = True
        Me.rdScale_To.Text = "指定スケールに拡大"
        Me.rdScale_To.UseVisualStyleBackColor = True
        '
        'tabPattern
        '
        Me.tabPattern.BackColor = System.Drawing.SystemColors.Control
        Me.tabPattern.Controls.Add(Me.gpPattern_No)
        Me.tabPattern.Controls.Add(Me.rdPattern_No)
        Me.tabPattern.Controls.Add(Me.rdPattern_Play)
        Me.tabPattern.Controls.Add(Me.rdPattern_Stop)
        Me.tabPattern.Controls.Add(Me.GroupBox2)
        Me.tabPattern.Controls.Add(Me.gpPattern_Play)
        Me.tabPattern.Location = New System.Drawing.Point(4, 40)
        Me.tabPattern.Name = "tabPattern"
        Me.tabPattern.Size = New System.Drawing.Size(356, 531)
        Me.tabPattern.TabIndex = 4
        Me.tabPattern.Text = "パターン"
        '
        'gpPattern_No
        '
        Me.gpPattern_No.Controls.Add(Me.numPattern_No)
        Me.gpPattern_No.Controls.Add(Me.Label36)
        Me.gpPattern_No.Location = New System.Drawing.Point(70, 137)
        Me.gpPattern_No.Name = "gpPattern_No"
        Me.gpPattern_No.Size = New System.Drawing.Size(250, 45)
        Me.gpPattern_No.TabIndex = 24
        Me.gpPattern_No.TabStop = False
        '
        'numPattern_No
        '
        Me.numPattern_No.Location = New System.Drawing.Point(109, 13)
        Me.numPattern_No.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numPattern_No.Name = "numPattern_No"
        Me.numPattern_No.Size = New System.Drawing.Size(82, 19)
        Me.numPattern_No.TabIndex = 6
        Me.numPattern_No.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 12)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "パターンNo"
        '
        'rdPattern_No
        '
        Me.rdPattern_No.AutoSize = True
        Me.rdPattern_No.Location = New System.Drawing.Point(10, 115)
        Me.rdPattern_No.Name = "rdPattern_No"
        Me.rdPattern_No.Size = New System.Drawing.Size(98, 16)
        Me.rdPattern_No.TabIndex = 5
        Me.rdPattern_No.Text = "パターンNo指定"
        Me.rdPattern_No.UseVisualStyleBackColor = True
        '
        'rdPattern_Play
        '
        Me.rdPattern_Play.AutoSize = True
        Me.rdPattern_Play.Location = New System.Drawing.Point(10, 14)
        Me.rdPattern_Play.Name = "rdPattern_Play"
        Me.rdPattern_Play.Size = New System.Drawing.Size(47, 16)
        Me.rdPattern_Play.TabIndex = 1
        Me.rdPattern_Play.Text = "再生"
        Me.rdPattern_Play.UseVisualStyleBackColor = True
        '
        'rdPattern_Stop
        '
        Me.rdPattern_Stop.AutoSize = True
        Me.rdPattern_Stop.Location = New System.Drawing.Point(10, 227)
        Me.rdPattern_Stop.Name = "rdPattern_Stop"
        Me.rdPattern_Stop.Size = New System.Drawing.Size(47, 16)
        Me.rdPattern_Stop.TabIndex = 7
        Me.rdPattern_Stop.Text = "停止"
        Me.rdPattern_Stop.UseVisualStyleBackColor = True
        Me.rdPattern_Stop.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.cmbPattern_Stop_Action)
        Me.GroupBox2.Location = New System.Drawing.Point(70, 227)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(250, 52)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(93, 12)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "停止時のアクション"
        '
        'cmbPattern_Stop_Action
        '
        Me.cmbPattern_Stop_Action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPattern_Stop_Action.FormattingEnabled = True
        Me.cmbPattern_Stop_Action.Location = New System.Drawing.Point(110, 12)
        Me.cmbPattern_Stop_Action.Name = "cmbPattern_Stop_Action"
        Me.cmbPattern_Stop_Action.Size = New System.Drawing.Size(134, 20)
        Me.cmbPattern_Stop_Action.TabIndex = 8
        '
        'gpPattern_Play
        '
        Me.gpPattern_Play.Controls.Add(Me.numPattern_Play_StartNo)
        Me.gpPattern_Play.Controls.Add(Me.Label37)
        Me.gpPattern_Play.Controls.Add(Me.numPattern_Play_Wait)
        Me.gpPattern_Play.Controls.Add(Me.Label35)
        Me.gpPattern_Play.Controls.Add(Me.Label34)
        Me.gpPattern_Play.Controls.Add(Me.cmbPattern_Play_Action)
        Me.gpPattern_Play.Location = New System.Drawing.Point(70, 14)
        Me.gpPattern_Play.Name = "gpPattern_Play"
        Me.gpPattern_Play.Size = New System.Drawing.Size(250, 89)
        Me.gpPattern_Play.TabIndex = 22
        Me.gpPattern_Play.TabStop = False
        '
        'numPattern_Play_StartNo
        '
        Me.numPattern_Play_StartNo.Location = New System.Drawing.Point(109, 14)
        Me.numPattern_Play_StartNo.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numPattern_Play_StartNo.Name = "numPattern_Play_StartNo"
        Me.numPattern_Play_StartNo.Size = New System.Drawing.Size(96, 19)
        Me.numPattern_Play_StartNo.TabIndex = 2
        Me.numPattern_Play_StartNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(80, 12)
        Me.Label37.TabIndex = 8
        Me.Label37.Text = "開始パターンNo"
        '
        'numPattern_Play_Wait
        '
        Me.numPattern_Play_Wait.Location = New System.Drawing.Point(109, 35)
        Me.numPattern_Play_Wait.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numPattern_Play_Wait.Name = "numPattern_Play_Wait"
        Me.numPattern_Play_Wait.Size = New System.Drawing.Size(96, 19)
        Me.numPattern_Play_Wait.TabIndex = 3
        Me.numPattern_Play_Wait.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 37)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(38, 12)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "ウェイト"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 59)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(93, 12)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "終了時のアクション"
        '
        'cmbPattern_Play_Action
        '
        Me.cmbPattern_Play_Action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPattern_Play_Action.FormattingEnabled = True
        Me.cmbPattern_Play_Action.Location = New System.Drawing.Point(109, 56)
        Me.cmbPattern_Play_Action.Name = "cmbPattern_Play_Action"
        Me.cmbPattern_Play_Action.Size = New System.Drawing.Size(135, 20)
        Me.cmbPattern_Play_Action.TabIndex = 4
        '
        'tabColor
        '
        Me.tabColor.BackColor = System.Drawing.SystemColors.Control
        Me.tabColor.Controls.Add(Me.l43)
        Me.tabColor.Controls.Add(Me.rdColor)
        Me.tabColor.Controls.Add(Me.GroupBox6)
        Me.tabColor.Location = New System.Drawing.Point(4, 40)
        Me.tabColor.Name = "tabColor"
        Me.tabColor.Size = New System.Drawing.Size(356, 531)
        Me.tabColor.TabIndex = 5
        Me.tabColor.Text = "カラー"
        '
        'l43
        '
        Me.l43.AutoSize = True
        Me.l43.Location = New System.Drawing.Point(6, 15)
        Me.l43.Name = "l43"
        Me.l43.Size = New System.Drawing.Size(326, 12)
        Me.l43.TabIndex = 31
        Me.l43.Text = "※描画カラーの値を変更できます。(白色が指定した色に変化します)"
        '
        'rdColor
        '
        Me.rdColor.AutoSize = True
        Me.rdColor.Checked = True
        Me.rdColor.Location = New System.Drawing.Point(14, 51)
        Me.rdColor.Name = "rdColor"
        Me.rdColor.Size = New System.Drawing.Size(74, 16)
        Me.rdColor.TabIndex = 1
        Me.rdColor.TabStop = True
        Me.rdColor.Text = "カラー指定"
        Me.rdColor.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnColor)
        Me.GroupBox6.Controls.Add(Me.lblColor)
        Me.GroupBox6.Controls.Add(Me.numColor_A)
        Me.GroupBox6.Controls.Add(Me.chkA)
        Me.GroupBox6.Controls.Add(Me.chkB)
        Me.GroupBox6.Controls.Add(Me.numColor_R)
        Me.GroupBox6.Controls.Add(Me.chkG)
        Me.GroupBox6.Controls.Add(Me.numColor_B)
        Me.GroupBox6.Controls.Add(Me.chkR)
        Me.GroupBox6.Controls.Add(Me.numColor_G)
        Me.GroupBox6.Location = New System.Drawing.Point(111, 51)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(182, 159)
        Me.GroupBox6.TabIndex = 27
        Me.GroupBox6.TabStop = False
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(55, 21)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(75, 23)
        Me.btnColor.TabIndex = 2
        Me.btnColor.Text = "カラー選択"
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.BackColor = System.Drawing.Color.Black
        Me.lblColor.Location = New System.Drawing.Point(21, 26)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(21, 12)
        Me.lblColor.TabIndex = 32
        Me.lblColor.Text = "　　"
        '
        'numColor_A
        '
        Me.numColor_A.Location = New System.Drawing.Point(55, 59)
        Me.numColor_A.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numColor_A.Name = "numColor_A"
        Me.numColor_A.Size = New System.Drawing.Size(68, 19)
        Me.numColor_A.TabIndex = 4
        Me.numColor_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkA
        '
        Me.chkA.AutoSize = True
        Me.chkA.Location = New System.Drawing.Point(22, 60)
        Me.chkA.Name = "chkA"
        Me.chkA.Size = New System.Drawing.Size(32, 16)
        Me.chkA.TabIndex = 3
        Me.chkA.Text = "A"
        Me.chkA.UseVisualStyleBackColor = True
        '
        'chkB
        '
        Me.chkB.AutoSize = True
        Me.chkB.Location = New System.Drawing.Point(22, 126)
        Me.chkB.Name = "chkB"
        Me.chkB.Size = New System.Drawing.Size(32, 16)
        Me.chkB.TabIndex = 9
        Me.chkB.Text = "B"
        Me.chkB.UseVisualStyleBackColor = True
        '
        'numColor_R
        '
        Me.numColor_R.Location = New System.Drawing.Point(55, 81)
        Me.numColor_R.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numColor_R.Name = "numColor_R"
        Me.numColor_R.Size = New System.Drawing.Size(68, 19)
        Me.numColor_R.TabIndex = 6
        Me.numColor_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkG
        '
        Me.chkG.AutoSize = True
        Me.chkG.Location = New System.Drawing.Point(22, 104)
        Me.chkG.Name = "chkG"
        Me.chkG.Size = New System.Drawing.Size(32, 16)
        Me.chkG.TabIndex = 7
        Me.chkG.Text = "G"
        Me.chkG.UseVisualStyleBackColor = True
        '
        'numColor_B
        '
        Me.numColor_B.Location = New System.Drawing.Point(55, 126)
        Me.numColor_B.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numColor_B.Name = "numColor_B"
        Me.numColor_B.Size = New System.Drawing.Size(68, 19)
        Me.numColor_B.TabIndex = 10
        Me.numColor_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkR
        '
        Me.chkR.AutoSize = True
        Me.chkR.Location = New System.Drawing.Point(22, 82)
        Me.chkR.Name = "chkR"
        Me.chkR.Size = New System.Drawing.Size(32, 16)
        Me.chkR.TabIndex = 5
        Me.chkR.Text = "R"
        Me.chkR.UseVisualStyleBackColor = True
        '
        'numColor_G
        '
        Me.numColor_G.Location = New System.Drawing.Point(55, 104)
        Me.numColor_G.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numColor_G.Name = "numColor_G"
        Me.numColor_G.Size = New System.Drawing.Size(68, 19)
        Me.numColor_G.TabIndex = 8
        Me.numColor_G.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabMouseMove
        '
        Me.tabMouseMove.BackColor = System.Drawing.SystemColors.Control
        Me.tabMouseMove.Controls.Add(Me.lblMouse_msg)
        Me.tabMouseMove.Controls.Add(Me.gpMouse3)
        Me.tabMouseMove.Controls.Add(Me.gpMouse2)
        Me.tabMouseMove.Controls.Add(Me.gpMouse1)
        Me.tabMouseMove.Controls.Add(Me.listMouse_List)
        Me.tabMouseMove.Controls.Add(Me.Panel3)
        Me.tabMouseMove.Location = New System.Drawing.Point(4, 40)
        Me.tabMouseMove.Name = "tabMouseMove"
        Me.tabMouseMove.Size = New System.Drawing.Size(356, 531)
        Me.tabMouseMove.TabIndex = 7
        Me.tabMouseMove.Text = "マウス軌道"
        '
        'lblMouse_msg
        '
        Me.lblMouse_msg.AutoSize = True
        Me.lblMouse_msg.Location = New System.Drawing.Point(115, 389)
        Me.lblMouse_msg.Name = "lblMouse_msg"
        Me.lblMouse_msg.Size = New System.Drawing.Size(204, 12)
        Me.lblMouse_msg.TabIndex = 79
        Me.lblMouse_msg.Text = "※この機能は2Dパーツのみ対応しています"
        '
        'gpMouse3
        '
        Me.gpMouse3.Controls.Add(Me.btnMouse_mul2)
        Me.gpMouse3.Controls.Add(Me.Label49)
        Me.gpMouse3.Controls.Add(Me.cmbMouse_Marker)
        Me.gpMouse3.Controls.Add(Me.btnMouse_div2)
        Me.gpMouse3.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpMouse3.Location = New System.Drawing.Point(103, 210)
        Me.gpMouse3.Name = "gpMouse3"
        Me.gpMouse3.Size = New System.Drawing.Size(253, 150)
        Me.gpMouse3.TabIndex = 77
        Me.gpMouse3.TabStop = False
        '
        'btnMouse_mul2
        '
        Me.btnMouse_mul2.Location = New System.Drawing.Point(19, 90)
        Me.btnMouse_mul2.Name = "btnMouse_mul2"
        Me.btnMouse_mul2.Size = New System.Drawing.Size(76, 23)
        Me.btnMouse_mul2.TabIndex = 2
        Me.btnMouse_mul2.TabStop = False
        Me.btnMouse_mul2.Text = "2倍補間"
        Me.btnMouse_mul2.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(17, 28)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(67, 12)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "マーカー表示"
        '
        'cmbMouse_Marker
        '
        Me.cmbMouse_Marker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMouse_Marker.FormattingEnabled = True
        Me.cmbMouse_Marker.Location = New System.Drawing.Point(90, 25)
        Me.cmbMouse_Marker.Name = "cmbMouse_Marker"
        Me.cmbMouse_Marker.Size = New System.Drawing.Size(102, 20)
        Me.cmbMouse_Marker.TabIndex = 0
        Me.cmbMouse_Marker.TabStop = False
        '
        'btnMouse_div2
        '
        Me.btnMouse_div2.Location = New System.Drawing.Point(19, 61)
        Me.btnMouse_div2.Name = "btnMouse_div2"
        Me.btnMouse_div2.Size = New System.Drawing.Size(76, 23)
        Me.btnMouse_div2.TabIndex = 1
        Me.btnMouse_div2.TabStop = False
        Me.btnMouse_div2.Text = "1/2補間"
        Me.btnMouse_div2.UseVisualStyleBackColor = True
        '
        'gpMouse2
        '
        Me.gpMouse2.Controls.Add(Me.btnMouse_Clear)
        Me.gpMouse2.Controls.Add(Me.btnMouse_Add)
        Me.gpMouse2.Controls.Add(Me.btnMouse_Delete)
        Me.gpMouse2.Controls.Add(Me.gpMouse_Pos)
        Me.gpMouse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpMouse2.Location = New System.Drawing.Point(103, 66)
        Me.gpMouse2.Name = "gpMouse2"
        Me.gpMouse2.Size = New System.Drawing.Size(253, 144)
        Me.gpMouse2.TabIndex = 1
        Me.gpMouse2.TabStop = False
        Me.gpMouse2.Text = "手動で入力"
        '
        'btnMouse_Clear
        '
        Me.btnMouse_Clear.Location = New System.Drawing.Point(11, 94)
        Me.btnMouse_Clear.Name = "btnMouse_Clear"
        Me.btnMouse_Clear.Size = New System.Drawing.Size(75, 23)
        Me.btnMouse_Clear.TabIndex = 2
        Me.btnMouse_Clear.TabStop = False
        Me.btnMouse_Clear.Text = "全削除"
        Me.btnMouse_Clear.UseVisualStyleBackColor = True
        '
        'btnMouse_Add
        '
        Me.btnMouse_Add.Location = New System.Drawing.Point(11, 23)
        Me.btnMouse_Add.Name = "btnMouse_Add"
        Me.btnMouse_Add.Size = New System.Drawing.Size(75, 23)
        Me.btnMouse_Add.TabIndex = 0
        Me.btnMouse_Add.Text = "追加"
        Me.btnMouse_Add.UseVisualStyleBackColor = True
        '
        'btnMouse_Delete
        '
        Me.btnMouse_Delete.Location = New System.Drawing.Point(11, 67)
        Me.btnMouse_Delete.Name = "btnMouse_Delete"
        Me.btnMouse_Delete.Size = New System.Drawing.Size(75, 23)
        Me.btnMouse_Delete.TabIndex = 1
        Me.btnMouse_Delete.TabStop = False
        Me.btnMouse_Delete.Text = "削除"
        Me.btnMouse_Delete.UseVisualStyleBackColor = True
        '
        'gpMouse_Pos
        '
        Me.gpMouse_Pos.Controls.Add(Me.Label50)
        Me.gpMouse_Pos.Controls.Add(Me.Label51)
        Me.gpMouse_Pos.Controls.Add(Me.Label53)
        Me.gpMouse_Pos.Controls.Add(Me.numMouse_Z)
        Me.gpMouse_Pos.Controls.Add(Me.numMouse_Y)
        Me.gpMouse_Pos.Controls.Add(Me.numMouse_X)
        Me.gpMouse_Pos.Location = New System.Drawing.Point(105, 14)
        Me.gpMouse_Pos.Name = "gpMouse_Pos"
        Me.gpMouse_Pos.Size = New System.Drawing.Size(116, 76)
        Me.gpMouse_Pos.TabIndex = 71
        Me.gpMouse_Pos.TabStop = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(12, 34)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(12, 12)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "Y"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(12, 53)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(12, 12)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "Z"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(12, 15)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(12, 12)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "X"
        '
        'numMouse_Z
        '
        Me.numMouse_Z.DecimalPlaces = 3
        Me.numMouse_Z.Location = New System.Drawing.Point(29, 51)
        Me.numMouse_Z.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMouse_Z.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMouse_Z.Name = "numMouse_Z"
        Me.numMouse_Z.Size = New System.Drawing.Size(75, 19)
        Me.numMouse_Z.TabIndex = 2
        Me.numMouse_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMouse_Z.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numMouse_Y
        '
        Me.numMouse_Y.DecimalPlaces = 3
        Me.numMouse_Y.Location = New System.Drawing.Point(29, 32)
        Me.numMouse_Y.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMouse_Y.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMouse_Y.Name = "numMouse_Y"
        Me.numMouse_Y.Size = New System.Drawing.Size(75, 19)
        Me.numMouse_Y.TabIndex = 1
        Me.numMouse_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMouse_Y.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numMouse_X
        '
        Me.numMouse_X.DecimalPlaces = 3
        Me.numMouse_X.Location = New System.Drawing.Point(29, 13)
        Me.numMouse_X.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMouse_X.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numMouse_X.Name = "numMouse_X"
        Me.numMouse_X.Size = New System.Drawing.Size(75, 19)
        Me.numMouse_X.TabIndex = 0
        Me.numMouse_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMouse_X.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'gpMouse1
        '
        Me.gpMouse1.Controls.Add(Me.l54)
        Me.gpMouse1.Controls.Add(Me.numMouse_Interval)
        Me.gpMouse1.Controls.Add(Me.chkMouse_Start)
        Me.gpMouse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpMouse1.Location = New System.Drawing.Point(103, 10)
        Me.gpMouse1.Name = "gpMouse1"
        Me.gpMouse1.Size = New System.Drawing.Size(253, 56)
        Me.gpMouse1.TabIndex = 75
        Me.gpMouse1.TabStop = False
        Me.gpMouse1.Text = "マウス操作で連続入力"
        '
        'l54
        '
        Me.l54.AutoSize = True
        Me.l54.Location = New System.Drawing.Point(112, 23)
        Me.l54.Name = "l54"
        Me.l54.Size = New System.Drawing.Size(53, 12)
        Me.l54.TabIndex = 79
        Me.l54.Text = "入力間隔"
        '
        'numMouse_Interval
        '
        Me.numMouse_Interval.Location = New System.Drawing.Point(165, 21)
        Me.numMouse_Interval.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMouse_Interval.Name = "numMouse_Interval"
        Me.numMouse_Interval.Size = New System.Drawing.Size(52, 19)
        Me.numMouse_Interval.TabIndex = 1
        Me.numMouse_Interval.TabStop = False
        Me.numMouse_Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMouse_Interval.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'chkMouse_Start
        '
        Me.chkMouse_Start.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMouse_Start.AutoSize = True
        Me.chkMouse_Start.Location = New System.Drawing.Point(11, 18)
        Me.chkMouse_Start.MinimumSize = New System.Drawing.Size(75, 23)
        Me.chkMouse_Start.Name = "chkMouse_Start"
        Me.chkMouse_Start.Size = New System.Drawing.Size(75, 23)
        Me.chkMouse_Start.TabIndex = 0
        Me.chkMouse_Start.TabStop = False
        Me.chkMouse_Start.Text = "記録開始"
        Me.chkMouse_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkMouse_Start.UseVisualStyleBackColor = True
        '
        'listMouse_List
        '
        Me.listMouse_List.Dock = System.Windows.Forms.DockStyle.Left
        Me.listMouse_List.FormattingEnabled = True
        Me.listMouse_List.ItemHeight = 12
        Me.listMouse_List.Location = New System.Drawing.Point(0, 10)
        Me.listMouse_List.Name = "listMouse_List"
        Me.listMouse_List.Size = New System.Drawing.Size(103, 521)
        Me.listMouse_List.TabIndex = 1
        Me.listMouse_List.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(356, 10)
        Me.Panel3.TabIndex = 78
        '
        'tabParticle
        '
        Me.tabParticle.BackColor = System.Drawing.SystemColors.Control
        Me.tabParticle.Controls.Add(Me.Panel4)
        Me.tabParticle.Location = New System.Drawing.Point(4, 40)
        Me.tabParticle.Name = "tabParticle"
        Me.tabParticle.Size = New System.Drawing.Size(356, 531)
        Me.tabParticle.TabIndex = 8
        Me.tabParticle.Text = "パーティクル"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.cmbParticle)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.pnlParticle)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(356, 531)
        Me.Panel4.TabIndex = 50
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(40, 38)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(204, 12)
        Me.Label23.TabIndex = 80
        Me.Label23.Text = "※この機能は2Dパーツのみ対応しています"
        '
        'cmbParticle
        '
        Me.cmbParticle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParticle.FormattingEnabled = True
        Me.cmbParticle.Items.AddRange(New Object() {"拡散", "平行移動"})
        Me.cmbParticle.Location = New System.Drawing.Point(106, 15)
        Me.cmbParticle.Name = "cmbParticle"
        Me.cmbParticle.Size = New System.Drawing.Size(121, 20)
        Me.cmbParticle.TabIndex = 83
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 12)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "パーティクルタイプ"
        '
        'pnlParticle
        '
        Me.pnlParticle.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlParticle.Location = New System.Drawing.Point(0, 53)
        Me.pnlParticle.Name = "pnlParticle"
        Me.pnlParticle.Size = New System.Drawing.Size(356, 478)
        Me.pnlParticle.TabIndex = 81
        '
        'tabEffect
        '
        Me.tabEffect.BackColor = System.Drawing.SystemColors.Control
        Me.tabEffect.Controls.Add(Me.pnlEffect)
        Me.tabEffect.Controls.Add(Me.Label3)
        Me.tabEffect.Controls.Add(Me.cmbEffectType)
        Me.tabEffect.Controls.Add(Me.Label40)
        Me.tabEffect.Controls.Add(Me.cmbEffect_Target)
        Me.tabEffect.Location = New System.Drawing.Point(4, 40)
        Me.tabEffect.Name = "tabEffect"
        Me.tabEffect.Size = New System.Drawing.Size(356, 531)
        Me.tabEffect.TabIndex = 9
        Me.tabEffect.Text = "エフェクト"
        '
        'pnlEffect
        '
        Me.pnlEffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEffect.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEffect.Location = New System.Drawing.Point(0, 70)
        Me.pnlEffect.Name = "pnlEffect"
        Me.pnlEffect.Size = New System.Drawing.Size(356, 461)
        Me.pnlEffect.TabIndex = 82
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "エフェクトタイプ"
        '
        'cmbEffectType
        '
        Me.cmbEffectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEffectType.FormattingEnabled = True
        Me.cmbEffectType.Items.AddRange(New Object() {"----", "ウェーブ(横)", "ウェーブ(縦)", "モザイク", "モザイク2", "うずまき", "歪み"})
        Me.cmbEffectType.Location = New System.Drawing.Point(89, 44)
        Me.cmbEffectType.Name = "cmbEffectType"
        Me.cmbEffectType.Size = New System.Drawing.Size(121, 20)
        Me.cmbEffectType.TabIndex = 2
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 17)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 12)
        Me.Label40.TabIndex = 6
        Me.Label40.Text = "対象"
        '
        'cmbEffect_Target
        '
        Me.cmbEffect_Target.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEffect_Target.FormattingEnabled = True
        Me.cmbEffect_Target.Items.AddRange(New Object() {"パーツ", "全体"})
        Me.cmbEffect_Target.Location = New System.Drawing.Point(47, 14)
        Me.cmbEffect_Target.Name = "cmbEffect_Target"
        Me.cmbEffect_Target.Size = New System.Drawing.Size(121, 20)
        Me.cmbEffect_Target.TabIndex = 1
        '
        'tabOther
        '
        Me.tabOther.BackColor = System.Drawing.SystemColors.Control
        Me.tabOther.Controls.Add(Me.rdOther_TypeMemo)
        Me.tabOther.Controls.Add(Me.rdOther_TypeVisible)
        Me.tabOther.Controls.Add(Me.gpOther_Visible)
        Me.tabOther.Controls.Add(Me.gpOther_Memo)
        Me.tabOther.Location = New System.Drawing.Point(4, 40)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(356, 531)
        Me.tabOther.TabIndex = 3
        Me.tabOther.Text = "その他"
        '
        'rdOther_TypeMemo
        '
        Me.rdOther_TypeMemo.AutoSize = True
        Me.rdOther_TypeMemo.Location = New System.Drawing.Point(15, 54)
        Me.rdOther_TypeMemo.Name = "rdOther_TypeMemo"
        Me.rdOther_TypeMemo.Size = New System.Drawing.Size(14, 13)
        Me.rdOther_TypeMemo.TabIndex = 0
        Me.rdOther_TypeMemo.UseVisualStyleBackColor = True
        '
        'rdOther_TypeVisible
        '
        Me.rdOther_TypeVisible.AutoSize = True
        Me.rdOther_TypeVisible.Checked = True
        Me.rdOther_TypeVisible.Location = New System.Drawing.Point(15, 156)
        Me.rdOther_TypeVisible.Name = "rdOther_TypeVisible"
        Me.rdOther_TypeVisible.Size = New System.Drawing.Size(14, 13)
        Me.rdOther_TypeVisible.TabIndex = 1
        Me.rdOther_TypeVisible.TabStop = True
        Me.rdOther_TypeVisible.UseVisualStyleBackColor = True
        '
        'gpOther_Visible
        '
        Me.gpOther_Visible.Controls.Add(Me.cmbOther_Visible)
        Me.gpOther_Visible.Location = New System.Drawing.Point(42, 138)
        Me.gpOther_Visible.Name = "gpOther_Visible"
        Me.gpOther_Visible.Size = New System.Drawing.Size(147, 47)
        Me.gpOther_Visible.TabIndex = 4
        Me.gpOther_Visible.TabStop = False
        Me.gpOther_Visible.Text = "表示"
        '
        'cmbOther_Visible
        '
        Me.cmbOther_Visible.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOther_Visible.FormattingEnabled = True
        Me.cmbOther_Visible.Location = New System.Drawing.Point(14, 18)
        Me.cmbOther_Visible.Name = "cmbOther_Visible"
        Me.cmbOther_Visible.Size = New System.Drawing.Size(115, 20)
        Me.cmbOther_Visible.TabIndex = 0
        '
        'gpOther_Memo
        '
        Me.gpOther_Memo.Controls.Add(Me.chkOther_target)
        Me.gpOther_Memo.Controls.Add(Me.numOther_TargetFrame)
        Me.gpOther_Memo.Controls.Add(Me.txtOther_MemoText)
        Me.gpOther_Memo.Controls.Add(Me.rdOther_MemoAdd)
        Me.gpOther_Memo.Controls.Add(Me.rdOther_MemoSet)
        Me.gpOther_Memo.Location = New System.Drawing.Point(42, 17)
        Me.gpOther_Memo.Name = "gpOther_Memo"
        Me.gpOther_Memo.Size = New System.Drawing.Size(285, 104)
        Me.gpOther_Memo.TabIndex = 3
        Me.gpOther_Memo.TabStop = False
        Me.gpOther_Memo.Text = "メモ"
        '
        'chkOther_target
        '
        Me.chkOther_target.AutoSize = True
        Me.chkOther_target.Location = New System.Drawing.Point(21, 41)
        Me.chkOther_target.Name = "chkOther_target"
        Me.chkOther_target.Size = New System.Drawing.Size(124, 16)
        Me.chkOther_target.TabIndex = 2
        Me.chkOther_target.Text = "指定したフレームのみ"
        Me.chkOther_target.UseVisualStyleBackColor = True
        '
        'numOther_TargetFrame
        '
        Me.numOther_TargetFrame.Location = New System.Drawing.Point(153, 40)
        Me.numOther_TargetFrame.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numOther_TargetFrame.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numOther_TargetFrame.Name = "numOther_TargetFrame"
        Me.numOther_TargetFrame.Size = New System.Drawing.Size(60, 19)
        Me.numOther_TargetFrame.TabIndex = 3
        Me.numOther_TargetFrame.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numOther_TargetFrame.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtOther_MemoText
        '
        Me.txtOther_MemoText.Location = New System.Drawing.Point(9, 65)
        Me.txtOther_MemoText.Multiline = True
        Me.txtOther_MemoText.Name = "txtOther_MemoText"
        Me.txtOther_MemoText.Size = New System.Drawing.Size(268, 19)
        Me.txtOther_MemoText.TabIndex = 4
        '
        'rdOther_MemoAdd
        '
        Me.rdOther_MemoAdd.AutoSize = True
        Me.rdOther_MemoAdd.Location = New System.Drawing.Point(110, 18)
        Me.rdOther_MemoAdd.Name = "rdOther_MemoAdd"
        Me.rdOther_MemoAdd.Size = New System.Drawing.Size(47, 16)
        Me.rdOther_MemoAdd.TabIndex = 1
        Me.rdOther_MemoAdd.TabStop = True
        Me.rdOther_MemoAdd.Text = "追加"
        Me.rdOther_MemoAdd.UseVisualStyleBackColor = True
        '
        'rdOther_MemoSet
        '
        Me.rdOther_MemoSet.AutoSize = True
        Me.rdOther_MemoSet.Checked = True
        Me.rdOther_MemoSet.Location = New System.Drawing.Point(21, 18)
        Me.rdOther_MemoSet.Name = "rdOther_MemoSet"
        Me.rdOther_MemoSet.Size = New System.Drawing.Size(47, 16)
        Me.rdOther_MemoSet.TabIndex = 0
        Me.rdOther_MemoSet.TabStop = True
        Me.rdOther_MemoSet.Text = "代入"
        Me.rdOther_MemoSet.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.gpStart)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.l1)
        Me.Panel1.Controls.Add(Me.l2)
        Me.Panel1.Controls.Add(Me.cmbTarget)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(364, 136)
        Me.Panel1.TabIndex = 4
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(68, 6)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(135, 19)
        Me.txtName.TabIndex = 0
        '
        'gpAnime
        '
        Me.gpAnime.Controls.Add(Me.Label4)
        Me.gpAnime.Controls.Add(Me.numSkip)
        Me.gpAnime.Controls.Add(Me.cmbAnimeEnd)
        Me.gpAnime.Controls.Add(Me.btnStop)
        Me.gpAnime.Controls.Add(Me.Label25)
        Me.gpAnime.Controls.Add(Me.btnBack)
        Me.gpAnime.Controls.Add(Me.btnNext)
        Me.gpAnime.Controls.Add(Me.lblFrame_now)
        Me.gpAnime.Controls.Add(Me.Label12)
        Me.gpAnime.Controls.Add(Me.Label7)
        Me.gpAnime.Controls.Add(Me.numWait)
        Me.gpAnime.Controls.Add(Me.btnPlay)
        Me.gpAnime.Controls.Add(Me.numFrame_Max)
        Me.gpAnime.Controls.Add(Me.barFrame)
        Me.gpAnime.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gpAnime.Location = New System.Drawing.Point(507, 669)
        Me.gpAnime.Name = "gpAnime"
        Me.gpAnime.Size = New System.Drawing.Size(585, 84)
        Me.gpAnime.TabIndex = 4
        Me.gpAnime.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(319, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 12)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "スキップ"
        '
        'numSkip
        '
        Me.numSkip.Location = New System.Drawing.Point(363, 58)
        Me.numSkip.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numSkip.Name = "numSkip"
        Me.numSkip.Size = New System.Drawing.Size(60, 19)
        Me.numSkip.TabIndex = 61
        Me.numSkip.TabStop = False
        Me.numSkip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSkip.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'cmbAnimeEnd
        '
        Me.cmbAnimeEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnimeEnd.FormattingEnabled = True
        Me.cmbAnimeEnd.Location = New System.Drawing.Point(223, 58)
        Me.cmbAnimeEnd.Name = "cmbAnimeEnd"
        Me.cmbAnimeEnd.Size = New System.Drawing.Size(60, 20)
        Me.cmbAnimeEnd.TabIndex = 7
        Me.cmbAnimeEnd.TabStop = False
        '
        'btnStop
        '
        Me.btnStop.BackgroundImage = CType(resources.GetObject("btnStop.BackgroundImage"), System.Drawing.Image)
        Me.btnStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnStop.Location = New System.Drawing.Point(36, 18)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(23, 23)
        Me.btnStop.TabIndex = 1
        Me.btnStop.TabStop = False
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(124, 60)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(93, 12)
        Me.Label25.TabIndex = 60
        Me.Label25.Text = "終了時のアクション"
        '
        'btnBack
        '
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnBack.Location = New System.Drawing.Point(7, 18)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(23, 23)
        Me.btnBack.TabIndex = 0
        Me.btnBack.TabStop = False
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNext.Location = New System.Drawing.Point(94, 18)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 23)
        Me.btnNext.TabIndex = 3
        Me.btnNext.TabStop = False
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblFrame_now
        '
        Me.lblFrame_now.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFrame_now.AutoSize = True
        Me.lblFrame_now.Location = New System.Drawing.Point(532, 30)
        Me.lblFrame_now.Name = "lblFrame_now"
        Me.lblFrame_now.Size = New System.Drawing.Size(35, 12)
        Me.lblFrame_now.TabIndex = 5
        Me.lblFrame_now.Text = "10000"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(429, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(80, 14)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "最大フレーム数"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 12)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "ウェイト"
        '
        'numWait
        '
        Me.numWait.Location = New System.Drawing.Point(57, 58)
        Me.numWait.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numWait.Name = "numWait"
        Me.numWait.Size = New System.Drawing.Size(60, 19)
        Me.numWait.TabIndex = 6
        Me.numWait.TabStop = False
        Me.numWait.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numWait.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'btnPlay
        '
        Me.btnPlay.BackgroundImage = CType(resources.GetObject("btnPlay.BackgroundImage"), System.Drawing.Image)
        Me.btnPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnPlay.Location = New System.Drawing.Point(65, 18)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(23, 23)
        Me.btnPlay.TabIndex = 2
        Me.btnPlay.TabStop = False
        Me.btnPlay.UseVisualStyleBackColor = True
        '
        'numFrame_Max
        '
        Me.numFrame_Max.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numFrame_Max.Location = New System.Drawing.Point(515, 58)
        Me.numFrame_Max.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numFrame_Max.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numFrame_Max.Name = "numFrame_Max"
        Me.numFrame_Max.Size = New System.Drawing.Size(60, 19)
        Me.numFrame_Max.TabIndex = 8
        Me.numFrame_Max.TabStop = False
        Me.numFrame_Max.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numFrame_Max.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'barFrame
        '
        Me.barFrame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.barFrame.Location = New System.Drawing.Point(123, 18)
        Me.barFrame.Minimum = 1
        Me.barFrame.Name = "barFrame"
        Me.barFrame.Size = New System.Drawing.Size(403, 45)
        Me.barFrame.TabIndex = 4
        Me.barFrame.TabStop = False
        Me.barFrame.Value = 1
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.picMain_Anime)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(507, 24)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(585, 645)
        Me.pnlMain.TabIndex = 3
        '
        'picMain_Anime
        '
        Me.picMain_Anime.Location = New System.Drawing.Point(0, 0)
        Me.picMain_Anime.Name = "picMain_Anime"
        Me.picMain_Anime.Size = New System.Drawing.Size(338, 323)
        Me.picMain_Anime.TabIndex = 0
        Me.picMain_Anime.TabStop = False
        '
        'tickAnime
        '
        Me.tickAnime.Interval = 5
        '
        'stHelp
        '
        Me.stHelp.BackColor = System.Drawing.SystemColors.Control
        Me.stHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.stHelp.ContextMenuStrip = Me.menuHelp
        Me.stHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp})
        Me.stHelp.Location = New System.Drawing.Point(0, 753)
        Me.stHelp.Name = "stHelp"
        Me.stHelp.Size = New System.Drawing.Size(1092, 22)
        Me.stHelp.Stretch = False
        Me.stHelp.TabIndex = 6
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
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.出力ToolStripMenuItem, Me.設定ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1092, 24)
        Me.MenuStrip1.TabIndex = 27
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新規作成ToolStripMenuItem, Me.ToolStripMenuItem1, Me.上書き保存ToolStripMenuItem, Me.名前を付けて保存ToolStripMenuItem, Me.ToolStripMenuItem2, Me.データフォルダを開くToolStripMenuItem, Me.素材フォルダを開くToolStripMenuItem, Me.ToolStripMenuItem3, Me.閉じるToolStripMenuItem})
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
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 6)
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
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(160, 6)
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
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(160, 6)
        '
        '閉じるToolStripMenuItem
        '
        Me.閉じるToolStripMenuItem.Name = "閉じるToolStripMenuItem"
        Me.閉じるToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.閉じるToolStripMenuItem.Text = "閉じる"
        '
        '出力ToolStripMenuItem
        '
        Me.出力ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.画像出力ToolStripMenuItem, Me.GIFアニメ出力ToolStripMenuItem, Me.現在の画像を出力ToolStripMenuItem, Me.パーツデータ出力ToolStripMenuItem})
        Me.出力ToolStripMenuItem.Name = "出力ToolStripMenuItem"
        Me.出力ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.出力ToolStripMenuItem.Text = "出力"
        '
        '画像出力ToolStripMenuItem
        '
        Me.画像出力ToolStripMenuItem.Name = "画像出力ToolStripMenuItem"
        Me.画像出力ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.画像出力ToolStripMenuItem.Text = "スプライトアニメ画像出力"
        '
        'GIFアニメ出力ToolStripMenuItem
        '
        Me.GIFアニメ出力ToolStripMenuItem.Name = "GIFアニメ出力ToolStripMenuItem"
        Me.GIFアニメ出力ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GIFアニメ出力ToolStripMenuItem.Text = "GIFアニメ出力"
        '
        '現在の画像を出力ToolStripMenuItem
        '
        Me.現在の画像を出力ToolStripMenuItem.Name = "現在の画像を出力ToolStripMenuItem"
        Me.現在の画像を出力ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.現在の画像を出力ToolStripMenuItem.Text = "現在の画像を出力"
        '
        'パーツデータ出力ToolStripMenuItem
        '
        Me.パーツデータ出力ToolStripMenuItem.Name = "パーツデータ出力ToolStripMenuItem"
        Me.パーツデータ出力ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.パーツデータ出力ToolStripMenuItem.Text = "パーツデータ出力"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.背景クリアをオフにするToolStripMenuItem})
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.設定ToolStripMenuItem.Text = "設定"
        '
        '背景クリアをオフにするToolStripMenuItem
        '
        Me.背景クリアをオフにするToolStripMenuItem.CheckOnClick = True
        Me.背景クリアをオフにするToolStripMenuItem.Name = "背景クリアをオフにするToolStripMenuItem"
        Me.背景クリアをオフにするToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.背景クリアをオフにするToolStripMenuItem.Text = "背景クリアをオフにする"
        '
        'frmAnime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1092, 775)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.gpAnime)
        Me.Controls.Add(Me.gpParam)
        Me.Controls.Add(Me.gpList)
        Me.Controls.Add(Me.stHelp)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(950, 460)
        Me.Name = "frmAnime"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "アニメ入力"
        CType(Me.numType0_StartFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.gpStart.ResumeLayout(False)
        Me.gpStart.PerformLayout()
        Me.pnlStartType1.ResumeLayout(False)
        Me.pnlStartType1.PerformLayout()
        Me.pnlStartType0.ResumeLayout(False)
        Me.pnlStartType0.PerformLayout()
        CType(Me.numType0_ActFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpList.ResumeLayout(False)
        Me.gpParam.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.tabType.ResumeLayout(False)
        Me.tabMove.ResumeLayout(False)
        Me.tabMove.PerformLayout()
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        CType(Me.numMove_Simple_Size, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Simple_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMove_Func.ResumeLayout(False)
        Me.pnlMove_Func.PerformLayout()
        CType(Me.numMove_Func_n_def, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_n_add, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_Hosei_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_Hosei_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_Hosei_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_Mul_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_Mul_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Func_Mul_Y, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMove_Pos.ResumeLayout(False)
        Me.pnlMove_Pos.PerformLayout()
        CType(Me.numMove_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove_Y, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMove2.ResumeLayout(False)
        Me.tabMove2.PerformLayout()
        Me.gpMove2_Parts.ResumeLayout(False)
        Me.gpMove2_Parts.PerformLayout()
        CType(Me.numMove2_Parts_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpMove2_Dir.ResumeLayout(False)
        Me.gpMove2_Dir.PerformLayout()
        CType(Me.numMove2_Direction_HoseiZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove2_Direction_HoseiY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove2_Direction_HoseiX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMove2_Direction_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRotate.ResumeLayout(False)
        Me.tabRotate.PerformLayout()
        Me.pnlRotate_Simple.ResumeLayout(False)
        Me.pnlRotate_Simple.PerformLayout()
        CType(Me.numRotate_Simple_Angle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRotate_Simple_MIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRotate_Simple_MAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRotate_Simple_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRotate.ResumeLayout(False)
        Me.pnlRotate.PerformLayout()
        CType(Me.numRotate_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRotate_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRotate_Y, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabScale.ResumeLayout(False)
        Me.tabScale.PerformLayout()
        Me.pnlScale_Simple.ResumeLayout(False)
        Me.pnlScale_Simple.PerformLayout()
        CType(Me.numScale_Simple_MIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScale_Simple_MAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScale_Simple_Size, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScale_Simple_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlScale.ResumeLayout(False)
        Me.pnlScale.PerformLayout()
        CType(Me.numScale_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScale_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScale_Y, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPattern.ResumeLayout(False)
        Me.tabPattern.PerformLayout()
        Me.gpPattern_No.ResumeLayout(False)
        Me.gpPattern_No.PerformLayout()
        CType(Me.numPattern_No, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gpPattern_Play.ResumeLayout(False)
        Me.gpPattern_Play.PerformLayout()
        CType(Me.numPattern_Play_StartNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPattern_Play_Wait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabColor.ResumeLayout(False)
        Me.tabColor.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.numColor_A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numColor_R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numColor_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numColor_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMouseMove.ResumeLayout(False)
        Me.tabMouseMove.PerformLayout()
        Me.gpMouse3.ResumeLayout(False)
        Me.gpMouse3.PerformLayout()
        Me.gpMouse2.ResumeLayout(False)
        Me.gpMouse_Pos.ResumeLayout(False)
        Me.gpMouse_Pos.PerformLayout()
        CType(Me.numMouse_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMouse_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMouse_X, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpMouse1.ResumeLayout(False)
        Me.gpMouse1.PerformLayout()
        CType(Me.numMouse_Interval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabParticle.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tabEffect.ResumeLayout(False)
        Me.tabEffect.PerformLayout()
        Me.tabOther.ResumeLayout(False)
        Me.tabOther.PerformLayout()
        Me.gpOther_Visible.ResumeLayout(False)
        Me.gpOther_Memo.ResumeLayout(False)
        Me.gpOther_Memo.PerformLayout()
        CType(Me.numOther_TargetFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gpAnime.ResumeLayout(False)
        Me.gpAnime.PerformLayout()
        CType(Me.numSkip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFrame_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.picMain_Anime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stHelp.ResumeLayout(False)
        Me.stHelp.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
