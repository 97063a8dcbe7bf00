<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParticle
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gpParticle_Par = New System.Windows.Forms.GroupBox()
        Me.chkParticle_RePop = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.numParticle_MoveAngle = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numParticle_UpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numParticle_Frame_FadeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbParticle_Zahyo = New System.Windows.Forms.ComboBox()
        Me.numParticle_bure = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkParticle_AngType = New System.Windows.Forms.CheckBox()
        Me.numParticle_Speed = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.numParticle_Frame_FadeIn = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.numParticle_Num = New System.Windows.Forms.NumericUpDown()
        Me.numParticle_Freq = New System.Windows.Forms.NumericUpDown()
        Me.numParticle_Time = New System.Windows.Forms.NumericUpDown()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.gpParticle_ALL = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.numParticle_PosX = New System.Windows.Forms.NumericUpDown()
        Me.numParticle_PosZ = New System.Windows.Forms.NumericUpDown()
        Me.numParticle_PosY = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.numParticle_SeedReset = New System.Windows.Forms.NumericUpDown()
        Me.numParticle_Gravity = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numParticle_Angle = New System.Windows.Forms.NumericUpDown()
        Me.chkParticle_Seed_Random = New System.Windows.Forms.CheckBox()
        Me.numParticle_Size = New System.Windows.Forms.NumericUpDown()
        Me.numParticle_Seed = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.gpParticle_Par.SuspendLayout()
        CType(Me.numParticle_MoveAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Frame_FadeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_bure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Frame_FadeIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Num, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Freq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Time, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpParticle_ALL.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.numParticle_PosX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_PosZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_PosY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_SeedReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Gravity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Angle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParticle_Seed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpParticle_Par
        '
        Me.gpParticle_Par.Controls.Add(Me.chkParticle_RePop)
        Me.gpParticle_Par.Controls.Add(Me.Label14)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_MoveAngle)
        Me.gpParticle_Par.Controls.Add(Me.Label8)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_UpDown)
        Me.gpParticle_Par.Controls.Add(Me.Label5)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_Frame_FadeOut)
        Me.gpParticle_Par.Controls.Add(Me.Label4)
        Me.gpParticle_Par.Controls.Add(Me.Label3)
        Me.gpParticle_Par.Controls.Add(Me.cmbParticle_Zahyo)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_bure)
        Me.gpParticle_Par.Controls.Add(Me.Label1)
        Me.gpParticle_Par.Controls.Add(Me.chkParticle_AngType)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_Speed)
        Me.gpParticle_Par.Controls.Add(Me.Label39)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_Frame_FadeIn)
        Me.gpParticle_Par.Controls.Add(Me.Label16)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_Num)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_Freq)
        Me.gpParticle_Par.Controls.Add(Me.numParticle_Time)
        Me.gpParticle_Par.Controls.Add(Me.Label62)
        Me.gpParticle_Par.Controls.Add(Me.Label9)
        Me.gpParticle_Par.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpParticle_Par.Location = New System.Drawing.Point(0, 142)
        Me.gpParticle_Par.Name = "gpParticle_Par"
        Me.gpParticle_Par.Size = New System.Drawing.Size(430, 266)
        Me.gpParticle_Par.TabIndex = 64
        Me.gpParticle_Par.TabStop = False
        Me.gpParticle_Par.Text = "粒子設定"
        '
        'chkParticle_RePop
        '
        Me.chkParticle_RePop.AutoSize = True
        Me.chkParticle_RePop.Location = New System.Drawing.Point(226, 27)
        Me.chkParticle_RePop.Margin = New System.Windows.Forms.Padding(2)
        Me.chkParticle_RePop.Name = "chkParticle_RePop"
        Me.chkParticle_RePop.Size = New System.Drawing.Size(93, 16)
        Me.chkParticle_RePop.TabIndex = 1
        Me.chkParticle_RePop.Text = "粒子を再利用"
        Me.chkParticle_RePop.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 97)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "移動方向"
        '
        'numParticle_MoveAngle
        '
        Me.numParticle_MoveAngle.DecimalPlaces = 3
        Me.numParticle_MoveAngle.Location = New System.Drawing.Point(119, 95)
        Me.numParticle_MoveAngle.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_MoveAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.numParticle_MoveAngle.Name = "numParticle_MoveAngle"
        Me.numParticle_MoveAngle.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_MoveAngle.TabIndex = 4
        Me.numParticle_MoveAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 74)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 12)
        Me.Label8.TabIndex = 70
        Me.Label8.Text = "加速/減速"
        '
        'numParticle_UpDown
        '
        Me.numParticle_UpDown.DecimalPlaces = 3
        Me.numParticle_UpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numParticle_UpDown.Location = New System.Drawing.Point(119, 72)
        Me.numParticle_UpDown.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_UpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numParticle_UpDown.Name = "numParticle_UpDown"
        Me.numParticle_UpDown.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_UpDown.TabIndex = 3
        Me.numParticle_UpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 189)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "フェードアウト"
        '
        'numParticle_Frame_FadeOut
        '
        Me.numParticle_Frame_FadeOut.Location = New System.Drawing.Point(119, 187)
        Me.numParticle_Frame_FadeOut.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Frame_FadeOut.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Frame_FadeOut.Name = "numParticle_Frame_FadeOut"
        Me.numParticle_Frame_FadeOut.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Frame_FadeOut.TabIndex = 9
        Me.numParticle_Frame_FadeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 213)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 12)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "座標タイプ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(222, 97)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "ブレ幅"
        '
        'cmbParticle_Zahyo
        '
        Me.cmbParticle_Zahyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParticle_Zahyo.FormattingEnabled = True
        Me.cmbParticle_Zahyo.Items.AddRange(New Object() {"相対", "絶対"})
        Me.cmbParticle_Zahyo.Location = New System.Drawing.Point(119, 210)
        Me.cmbParticle_Zahyo.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbParticle_Zahyo.Name = "cmbParticle_Zahyo"
        Me.cmbParticle_Zahyo.Size = New System.Drawing.Size(97, 20)
        Me.cmbParticle_Zahyo.TabIndex = 10
        '
        'numParticle_bure
        '
        Me.numParticle_bure.DecimalPlaces = 3
        Me.numParticle_bure.Location = New System.Drawing.Point(263, 95)
        Me.numParticle_bure.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_bure.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.numParticle_bure.Name = "numParticle_bure"
        Me.numParticle_bure.Size = New System.Drawing.Size(74, 19)
        Me.numParticle_bure.TabIndex = 5
        Me.numParticle_bure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 51)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "速度"
        '
        'chkParticle_AngType
        '
        Me.chkParticle_AngType.AutoSize = True
        Me.chkParticle_AngType.Location = New System.Drawing.Point(24, 244)
        Me.chkParticle_AngType.Margin = New System.Windows.Forms.Padding(2)
        Me.chkParticle_AngType.Name = "chkParticle_AngType"
        Me.chkParticle_AngType.Size = New System.Drawing.Size(155, 16)
        Me.chkParticle_AngType.TabIndex = 11
        Me.chkParticle_AngType.Text = "角度を移動方向に合わせる"
        Me.chkParticle_AngType.UseVisualStyleBackColor = True
        '
        'numParticle_Speed
        '
        Me.numParticle_Speed.DecimalPlaces = 3
        Me.numParticle_Speed.Location = New System.Drawing.Point(119, 49)
        Me.numParticle_Speed.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Speed.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numParticle_Speed.Name = "numParticle_Speed"
        Me.numParticle_Speed.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Speed.TabIndex = 2
        Me.numParticle_Speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(24, 166)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(57, 12)
        Me.Label39.TabIndex = 56
        Me.Label39.Text = "フェードイン"
        '
        'numParticle_Frame_FadeIn
        '
        Me.numParticle_Frame_FadeIn.Location = New System.Drawing.Point(119, 164)
        Me.numParticle_Frame_FadeIn.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Frame_FadeIn.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Frame_FadeIn.Name = "numParticle_Frame_FadeIn"
        Me.numParticle_Frame_FadeIn.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Frame_FadeIn.TabIndex = 8
        Me.numParticle_Frame_FadeIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 28)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "最大数"
        '
        'numParticle_Num
        '
        Me.numParticle_Num.Location = New System.Drawing.Point(119, 26)
        Me.numParticle_Num.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Num.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Num.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numParticle_Num.Name = "numParticle_Num"
        Me.numParticle_Num.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Num.TabIndex = 0
        Me.numParticle_Num.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numParticle_Num.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numParticle_Freq
        '
        Me.numParticle_Freq.DecimalPlaces = 3
        Me.numParticle_Freq.Location = New System.Drawing.Point(119, 118)
        Me.numParticle_Freq.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Freq.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Freq.Name = "numParticle_Freq"
        Me.numParticle_Freq.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Freq.TabIndex = 6
        Me.numParticle_Freq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numParticle_Freq.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numParticle_Time
        '
        Me.numParticle_Time.Location = New System.Drawing.Point(119, 141)
        Me.numParticle_Time.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Time.Name = "numParticle_Time"
        Me.numParticle_Time.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Time.TabIndex = 7
        Me.numParticle_Time.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(23, 120)
        Me.Label62.Margin = New System.Windows.Forms.Padding(2)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 12)
        Me.Label62.TabIndex = 55
        Me.Label62.Text = "発生頻度"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(23, 143)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 12)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "表示フレーム"
        '
        'gpParticle_ALL
        '
        Me.gpParticle_ALL.Controls.Add(Me.GroupBox7)
        Me.gpParticle_ALL.Controls.Add(Me.Label11)
        Me.gpParticle_ALL.Controls.Add(Me.numParticle_SeedReset)
        Me.gpParticle_ALL.Controls.Add(Me.numParticle_Gravity)
        Me.gpParticle_ALL.Controls.Add(Me.Label6)
        Me.gpParticle_ALL.Controls.Add(Me.numParticle_Angle)
        Me.gpParticle_ALL.Controls.Add(Me.chkParticle_Seed_Random)
        Me.gpParticle_ALL.Controls.Add(Me.numParticle_Size)
        Me.gpParticle_ALL.Controls.Add(Me.numParticle_Seed)
        Me.gpParticle_ALL.Controls.Add(Me.Label43)
        Me.gpParticle_ALL.Controls.Add(Me.Label38)
        Me.gpParticle_ALL.Controls.Add(Me.Label15)
        Me.gpParticle_ALL.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpParticle_ALL.Location = New System.Drawing.Point(0, 0)
        Me.gpParticle_ALL.Name = "gpParticle_ALL"
        Me.gpParticle_ALL.Size = New System.Drawing.Size(430, 142)
        Me.gpParticle_ALL.TabIndex = 65
        Me.gpParticle_ALL.TabStop = False
        Me.gpParticle_ALL.Text = "全体設定"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.numParticle_PosX)
        Me.GroupBox7.Controls.Add(Me.numParticle_PosZ)
        Me.GroupBox7.Controls.Add(Me.numParticle_PosY)
        Me.GroupBox7.Location = New System.Drawing.Point(249, 47)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(101, 86)
        Me.GroupBox7.TabIndex = 67
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "位置補正"
        '
        'numParticle_PosX
        '
        Me.numParticle_PosX.DecimalPlaces = 3
        Me.numParticle_PosX.Location = New System.Drawing.Point(9, 17)
        Me.numParticle_PosX.Margin = New System.Windows.Forms.Padding(1)
        Me.numParticle_PosX.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numParticle_PosX.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numParticle_PosX.Name = "numParticle_PosX"
        Me.numParticle_PosX.Size = New System.Drawing.Size(68, 19)
        Me.numParticle_PosX.TabIndex = 0
        Me.numParticle_PosX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numParticle_PosZ
        '
        Me.numParticle_PosZ.DecimalPlaces = 3
        Me.numParticle_PosZ.Location = New System.Drawing.Point(9, 58)
        Me.numParticle_PosZ.Margin = New System.Windows.Forms.Padding(1)
        Me.numParticle_PosZ.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numParticle_PosZ.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numParticle_PosZ.Name = "numParticle_PosZ"
        Me.numParticle_PosZ.Size = New System.Drawing.Size(68, 19)
        Me.numParticle_PosZ.TabIndex = 2
        Me.numParticle_PosZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numParticle_PosY
        '
        Me.numParticle_PosY.DecimalPlaces = 3
        Me.numParticle_PosY.Location = New System.Drawing.Point(9, 37)
        Me.numParticle_PosY.Margin = New System.Windows.Forms.Padding(1)
        Me.numParticle_PosY.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numParticle_PosY.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numParticle_PosY.Name = "numParticle_PosY"
        Me.numParticle_PosY.Size = New System.Drawing.Size(68, 19)
        Me.numParticle_PosY.TabIndex = 1
        Me.numParticle_PosY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(22, 40)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 12)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "└ リセットフレーム"
        '
        'numParticle_SeedReset
        '
        Me.numParticle_SeedReset.Location = New System.Drawing.Point(119, 38)
        Me.numParticle_SeedReset.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_SeedReset.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.numParticle_SeedReset.Minimum = New Decimal(New Integer() {-2147483648, 0, 0, -2147483648})
        Me.numParticle_SeedReset.Name = "numParticle_SeedReset"
        Me.numParticle_SeedReset.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_SeedReset.TabIndex = 2
        Me.numParticle_SeedReset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numParticle_Gravity
        '
        Me.numParticle_Gravity.DecimalPlaces = 3
        Me.numParticle_Gravity.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numParticle_Gravity.Location = New System.Drawing.Point(119, 108)
        Me.numParticle_Gravity.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Gravity.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Gravity.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.numParticle_Gravity.Name = "numParticle_Gravity"
        Me.numParticle_Gravity.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Gravity.TabIndex = 5
        Me.numParticle_Gravity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 110)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "重力"
        '
        'numParticle_Angle
        '
        Me.numParticle_Angle.DecimalPlaces = 3
        Me.numParticle_Angle.Location = New System.Drawing.Point(119, 61)
        Me.numParticle_Angle.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Angle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.numParticle_Angle.Name = "numParticle_Angle"
        Me.numParticle_Angle.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Angle.TabIndex = 3
        Me.numParticle_Angle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkParticle_Seed_Random
        '
        Me.chkParticle_Seed_Random.AutoSize = True
        Me.chkParticle_Seed_Random.Location = New System.Drawing.Point(222, 16)
        Me.chkParticle_Seed_Random.Name = "chkParticle_Seed_Random"
        Me.chkParticle_Seed_Random.Size = New System.Drawing.Size(129, 16)
        Me.chkParticle_Seed_Random.TabIndex = 1
        Me.chkParticle_Seed_Random.Text = "再生時にランダム決定"
        Me.chkParticle_Seed_Random.UseVisualStyleBackColor = True
        '
        'numParticle_Size
        '
        Me.numParticle_Size.DecimalPlaces = 3
        Me.numParticle_Size.Location = New System.Drawing.Point(119, 84)
        Me.numParticle_Size.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Size.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numParticle_Size.Name = "numParticle_Size"
        Me.numParticle_Size.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Size.TabIndex = 4
        Me.numParticle_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numParticle_Seed
        '
        Me.numParticle_Seed.Location = New System.Drawing.Point(119, 15)
        Me.numParticle_Seed.Margin = New System.Windows.Forms.Padding(2)
        Me.numParticle_Seed.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.numParticle_Seed.Minimum = New Decimal(New Integer() {-2147483648, 0, 0, -2147483648})
        Me.numParticle_Seed.Name = "numParticle_Seed"
        Me.numParticle_Seed.Size = New System.Drawing.Size(97, 19)
        Me.numParticle_Seed.TabIndex = 0
        Me.numParticle_Seed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(23, 63)
        Me.Label43.Margin = New System.Windows.Forms.Padding(2)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 12)
        Me.Label43.TabIndex = 40
        Me.Label43.Text = "全体角度"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(22, 87)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 12)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "全体サイズ"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 17)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 12)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "ランダムシード"
        '
        'lblHelp
        '
        Me.lblHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHelp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblHelp.Location = New System.Drawing.Point(0, 412)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(430, 30)
        Me.lblHelp.TabIndex = 77
        Me.lblHelp.Text = "HELP"
        '
        'frmParticle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 442)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.gpParticle_Par)
        Me.Controls.Add(Me.gpParticle_ALL)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParticle"
        Me.Text = "frmParticle"
        Me.TopMost = True
        Me.gpParticle_Par.ResumeLayout(False)
        Me.gpParticle_Par.PerformLayout()
        CType(Me.numParticle_MoveAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Frame_FadeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_bure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Frame_FadeIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Num, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Freq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Time, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpParticle_ALL.ResumeLayout(False)
        Me.gpParticle_ALL.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.numParticle_PosX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_PosZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_PosY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_SeedReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Gravity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Angle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Size, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParticle_Seed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpParticle_Par As GroupBox
    Friend WithEvents chkParticle_RePop As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents numParticle_MoveAngle As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents numParticle_UpDown As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents numParticle_Frame_FadeOut As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbParticle_Zahyo As ComboBox
    Friend WithEvents numParticle_bure As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents chkParticle_AngType As CheckBox
    Friend WithEvents numParticle_Speed As NumericUpDown
    Friend WithEvents Label39 As Label
    Friend WithEvents numParticle_Frame_FadeIn As NumericUpDown
    Friend WithEvents Label16 As Label
    Friend WithEvents numParticle_Num As NumericUpDown
    Friend WithEvents numParticle_Freq As NumericUpDown
    Friend WithEvents numParticle_Time As NumericUpDown
    Friend WithEvents Label62 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents gpParticle_ALL As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents numParticle_PosX As NumericUpDown
    Friend WithEvents numParticle_PosZ As NumericUpDown
    Friend WithEvents numParticle_PosY As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents numParticle_SeedReset As NumericUpDown
    Friend WithEvents numParticle_Gravity As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents numParticle_Angle As NumericUpDown
    Friend WithEvents chkParticle_Seed_Random As CheckBox
    Friend WithEvents numParticle_Size As NumericUpDown
    Friend WithEvents numParticle_Seed As NumericUpDown
    Friend WithEvents Label43 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblHelp As Label
End Class
