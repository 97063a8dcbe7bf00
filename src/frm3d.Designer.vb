<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm3d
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
        Me.tabParam = New System.Windows.Forms.TabControl()
        Me.pagePlate = New System.Windows.Forms.TabPage()
        Me.numPlateHen = New System.Windows.Forms.NumericUpDown()
        Me.lblHen = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.numPlateLength = New System.Windows.Forms.NumericUpDown()
        Me.pageBox = New System.Windows.Forms.TabPage()
        Me.lblX = New System.Windows.Forms.Label()
        Me.numBoxX = New System.Windows.Forms.NumericUpDown()
        Me.numBoxZ = New System.Windows.Forms.NumericUpDown()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.numBoxY = New System.Windows.Forms.NumericUpDown()
        Me.lblY = New System.Windows.Forms.Label()
        Me.pageSphere = New System.Windows.Forms.TabPage()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.numSphereDivY = New System.Windows.Forms.NumericUpDown()
        Me.numSphereDivX = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.numSphereR = New System.Windows.Forms.NumericUpDown()
        Me.lblR = New System.Windows.Forms.Label()
        Me.pageCylinder = New System.Windows.Forms.TabPage()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.numCylinderDivX = New System.Windows.Forms.NumericUpDown()
        Me.numCylinderDivY = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.numCylinderTopR = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.numCylinderDownR = New System.Windows.Forms.NumericUpDown()
        Me.lblLength2 = New System.Windows.Forms.Label()
        Me.numCylinderLength = New System.Windows.Forms.NumericUpDown()
        Me.pageTorus = New System.Windows.Forms.TabPage()
        Me.numTorusRing = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.numTorusHen = New System.Windows.Forms.NumericUpDown()
        Me.numTorusInR = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblR2 = New System.Windows.Forms.Label()
        Me.numTorusOutR = New System.Windows.Forms.NumericUpDown()
        Me.pageTeapot = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pageFile = New System.Windows.Forms.TabPage()
        Me.numReferenceAlpha = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rdFile_X = New System.Windows.Forms.RadioButton()
        Me.rdFile_Picture = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnFile = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gp3dOption = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnDeleteTexture = New System.Windows.Forms.Button()
        Me.btnSetTexture = New System.Windows.Forms.Button()
        Me.numSpecular = New System.Windows.Forms.NumericUpDown()
        Me.barSpecular = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numSpecularSharpness = New System.Windows.Forms.NumericUpDown()
        Me.numBrightness = New System.Windows.Forms.NumericUpDown()
        Me.lblDrawColor = New System.Windows.Forms.Label()
        Me.btnDrawColor = New System.Windows.Forms.Button()
        Me.barSpecularSharpness = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.barBrightness = New System.Windows.Forms.TrackBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.menuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabParam.SuspendLayout()
        Me.pagePlate.SuspendLayout()
        CType(Me.numPlateHen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPlateLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageBox.SuspendLayout()
        CType(Me.numBoxX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBoxZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBoxY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageSphere.SuspendLayout()
        CType(Me.numSphereDivY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSphereDivX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSphereR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageCylinder.SuspendLayout()
        CType(Me.numCylinderDivX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCylinderDivY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCylinderTopR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCylinderDownR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCylinderLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageTorus.SuspendLayout()
        CType(Me.numTorusRing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTorusHen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTorusInR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTorusOutR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageTeapot.SuspendLayout()
        Me.pageFile.SuspendLayout()
        CType(Me.numReferenceAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp3dOption.SuspendLayout()
        CType(Me.numSpecular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barSpecular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSpecularSharpness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barSpecularSharpness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabParam
        '
        Me.tabParam.Controls.Add(Me.pagePlate)
        Me.tabParam.Controls.Add(Me.pageBox)
        Me.tabParam.Controls.Add(Me.pageSphere)
        Me.tabParam.Controls.Add(Me.pageCylinder)
        Me.tabParam.Controls.Add(Me.pageTorus)
        Me.tabParam.Controls.Add(Me.pageTeapot)
        Me.tabParam.Controls.Add(Me.pageFile)
        Me.tabParam.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabParam.Location = New System.Drawing.Point(0, 0)
        Me.tabParam.Multiline = True
        Me.tabParam.Name = "tabParam"
        Me.tabParam.SelectedIndex = 0
        Me.tabParam.Size = New System.Drawing.Size(437, 136)
        Me.tabParam.TabIndex = 0
        '
        'pagePlate
        '
        Me.pagePlate.BackColor = System.Drawing.SystemColors.Control
        Me.pagePlate.Controls.Add(Me.numPlateHen)
        Me.pagePlate.Controls.Add(Me.lblHen)
        Me.pagePlate.Controls.Add(Me.lblLength)
        Me.pagePlate.Controls.Add(Me.numPlateLength)
        Me.pagePlate.Location = New System.Drawing.Point(4, 22)
        Me.pagePlate.Name = "pagePlate"
        Me.pagePlate.Padding = New System.Windows.Forms.Padding(3)
        Me.pagePlate.Size = New System.Drawing.Size(429, 110)
        Me.pagePlate.TabIndex = 0
        Me.pagePlate.Text = "Plate"
        '
        'numPlateHen
        '
        Me.numPlateHen.Location = New System.Drawing.Point(80, 43)
        Me.numPlateHen.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPlateHen.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numPlateHen.Name = "numPlateHen"
        Me.numPlateHen.Size = New System.Drawing.Size(71, 19)
        Me.numPlateHen.TabIndex = 3
        Me.numPlateHen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numPlateHen.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblHen
        '
        Me.lblHen.AutoSize = True
        Me.lblHen.Location = New System.Drawing.Point(21, 45)
        Me.lblHen.Name = "lblHen"
        Me.lblHen.Size = New System.Drawing.Size(39, 12)
        Me.lblHen.TabIndex = 2
        Me.lblHen.Text = "辺の数"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(21, 21)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(47, 12)
        Me.lblLength.TabIndex = 0
        Me.lblLength.Text = "辺の長さ"
        '
        'numPlateLength
        '
        Me.numPlateLength.DecimalPlaces = 3
        Me.numPlateLength.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numPlateLength.Location = New System.Drawing.Point(80, 19)
        Me.numPlateLength.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numPlateLength.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numPlateLength.Name = "numPlateLength"
        Me.numPlateLength.Size = New System.Drawing.Size(71, 19)
        Me.numPlateLength.TabIndex = 1
        Me.numPlateLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numPlateLength.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'pageBox
        '
        Me.pageBox.Controls.Add(Me.lblX)
        Me.pageBox.Controls.Add(Me.numBoxX)
        Me.pageBox.Controls.Add(Me.numBoxZ)
        Me.pageBox.Controls.Add(Me.lblZ)
        Me.pageBox.Controls.Add(Me.numBoxY)
        Me.pageBox.Controls.Add(Me.lblY)
        Me.pageBox.Location = New System.Drawing.Point(4, 22)
        Me.pageBox.Name = "pageBox"
        Me.pageBox.Padding = New System.Windows.Forms.Padding(3)
        Me.pageBox.Size = New System.Drawing.Size(429, 110)
        Me.pageBox.TabIndex = 1
        Me.pageBox.Text = "Box"
        Me.pageBox.UseVisualStyleBackColor = True
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(22, 21)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(62, 12)
        Me.lblX.TabIndex = 0
        Me.lblX.Text = "辺の長さ　X"
        '
        'numBoxX
        '
        Me.numBoxX.DecimalPlaces = 3
        Me.numBoxX.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numBoxX.Location = New System.Drawing.Point(90, 19)
        Me.numBoxX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numBoxX.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numBoxX.Name = "numBoxX"
        Me.numBoxX.Size = New System.Drawing.Size(76, 19)
        Me.numBoxX.TabIndex = 3
        Me.numBoxX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numBoxX.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'numBoxZ
        '
        Me.numBoxZ.DecimalPlaces = 3
        Me.numBoxZ.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numBoxZ.Location = New System.Drawing.Point(90, 69)
        Me.numBoxZ.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numBoxZ.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numBoxZ.Name = "numBoxZ"
        Me.numBoxZ.Size = New System.Drawing.Size(76, 19)
        Me.numBoxZ.TabIndex = 5
        Me.numBoxZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numBoxZ.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblZ
        '
        Me.lblZ.AutoSize = True
        Me.lblZ.Location = New System.Drawing.Point(72, 70)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(12, 12)
        Me.lblZ.TabIndex = 2
        Me.lblZ.Text = "Z"
        '
        'numBoxY
        '
        Me.numBoxY.DecimalPlaces = 3
        Me.numBoxY.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numBoxY.Location = New System.Drawing.Point(90, 44)
        Me.numBoxY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numBoxY.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numBoxY.Name = "numBoxY"
        Me.numBoxY.Size = New System.Drawing.Size(76, 19)
        Me.numBoxY.TabIndex = 4
        Me.numBoxY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numBoxY.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(72, 45)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(12, 12)
        Me.lblY.TabIndex = 1
        Me.lblY.Text = "Y"
        '
        'pageSphere
        '
        Me.pageSphere.Controls.Add(Me.Label31)
        Me.pageSphere.Controls.Add(Me.numSphereDivY)
        Me.pageSphere.Controls.Add(Me.numSphereDivX)
        Me.pageSphere.Controls.Add(Me.Label32)
        Me.pageSphere.Controls.Add(Me.numSphereR)
        Me.pageSphere.Controls.Add(Me.lblR)
        Me.pageSphere.Location = New System.Drawing.Point(4, 22)
        Me.pageSphere.Name = "pageSphere"
        Me.pageSphere.Padding = New System.Windows.Forms.Padding(3)
        Me.pageSphere.Size = New System.Drawing.Size(429, 110)
        Me.pageSphere.TabIndex = 2
        Me.pageSphere.Text = "Sphere"
        Me.pageSphere.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(22, 69)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 12)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "縦分割"
        '
        'numSphereDivY
        '
        Me.numSphereDivY.Location = New System.Drawing.Point(69, 67)
        Me.numSphereDivY.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numSphereDivY.Name = "numSphereDivY"
        Me.numSphereDivY.Size = New System.Drawing.Size(76, 19)
        Me.numSphereDivY.TabIndex = 2
        Me.numSphereDivY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSphereDivY.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'numSphereDivX
        '
        Me.numSphereDivX.Location = New System.Drawing.Point(69, 42)
        Me.numSphereDivX.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numSphereDivX.Name = "numSphereDivX"
        Me.numSphereDivX.Size = New System.Drawing.Size(76, 19)
        Me.numSphereDivX.TabIndex = 1
        Me.numSphereDivX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSphereDivX.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(22, 44)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 12)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "横分割"
        '
        'numSphereR
        '
        Me.numSphereR.DecimalPlaces = 3
        Me.numSphereR.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numSphereR.Location = New System.Drawing.Point(69, 17)
        Me.numSphereR.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numSphereR.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numSphereR.Name = "numSphereR"
        Me.numSphereR.Size = New System.Drawing.Size(76, 19)
        Me.numSphereR.TabIndex = 0
        Me.numSphereR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSphereR.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'lblR
        '
        Me.lblR.AutoSize = True
        Me.lblR.Location = New System.Drawing.Point(34, 19)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(29, 12)
        Me.lblR.TabIndex = 11
        Me.lblR.Text = "半径"
        '
        'pageCylinder
        '
        Me.pageCylinder.Controls.Add(Me.Label33)
        Me.pageCylinder.Controls.Add(Me.numCylinderDivX)
        Me.pageCylinder.Controls.Add(Me.numCylinderDivY)
        Me.pageCylinder.Controls.Add(Me.Label34)
        Me.pageCylinder.Controls.Add(Me.numCylinderTopR)
        Me.pageCylinder.Controls.Add(Me.Label35)
        Me.pageCylinder.Controls.Add(Me.Label36)
        Me.pageCylinder.Controls.Add(Me.numCylinderDownR)
        Me.pageCylinder.Controls.Add(Me.lblLength2)
        Me.pageCylinder.Controls.Add(Me.numCylinderLength)
        Me.pageCylinder.Location = New System.Drawing.Point(4, 22)
        Me.pageCylinder.Name = "pageCylinder"
        Me.pageCylinder.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCylinder.Size = New System.Drawing.Size(429, 110)
        Me.pageCylinder.TabIndex = 3
        Me.pageCylinder.Text = "Cylinder"
        Me.pageCylinder.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(163, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 12)
        Me.Label33.TabIndex = 39
        Me.Label33.Text = "横分割"
        '
        'numCylinderDivX
        '
        Me.numCylinderDivX.Location = New System.Drawing.Point(210, 15)
        Me.numCylinderDivX.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numCylinderDivX.Name = "numCylinderDivX"
        Me.numCylinderDivX.Size = New System.Drawing.Size(76, 19)
        Me.numCylinderDivX.TabIndex = 3
        Me.numCylinderDivX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCylinderDivX.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'numCylinderDivY
        '
        Me.numCylinderDivY.Location = New System.Drawing.Point(210, 40)
        Me.numCylinderDivY.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numCylinderDivY.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCylinderDivY.Name = "numCylinderDivY"
        Me.numCylinderDivY.Size = New System.Drawing.Size(76, 19)
        Me.numCylinderDivY.TabIndex = 4
        Me.numCylinderDivY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCylinderDivY.Value = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numCylinderDivY.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(163, 41)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 12)
        Me.Label34.TabIndex = 41
        Me.Label34.Text = "縦分割"
        Me.Label34.Visible = False
        '
        'numCylinderTopR
        '
        Me.numCylinderTopR.DecimalPlaces = 3
        Me.numCylinderTopR.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numCylinderTopR.Location = New System.Drawing.Point(75, 40)
        Me.numCylinderTopR.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numCylinderTopR.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numCylinderTopR.Name = "numCylinderTopR"
        Me.numCylinderTopR.Size = New System.Drawing.Size(71, 19)
        Me.numCylinderTopR.TabIndex = 1
        Me.numCylinderTopR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCylinderTopR.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(34, 42)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 12)
        Me.Label35.TabIndex = 37
        Me.Label35.Text = "半径1"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(34, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(35, 12)
        Me.Label36.TabIndex = 35
        Me.Label36.Text = "半径2"
        '
        'numCylinderDownR
        '
        Me.numCylinderDownR.DecimalPlaces = 3
        Me.numCylinderDownR.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numCylinderDownR.Location = New System.Drawing.Point(75, 66)
        Me.numCylinderDownR.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numCylinderDownR.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numCylinderDownR.Name = "numCylinderDownR"
        Me.numCylinderDownR.Size = New System.Drawing.Size(71, 19)
        Me.numCylinderDownR.TabIndex = 2
        Me.numCylinderDownR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCylinderDownR.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'lblLength2
        '
        Me.lblLength2.AutoSize = True
        Me.lblLength2.Location = New System.Drawing.Point(34, 17)
        Me.lblLength2.Name = "lblLength2"
        Me.lblLength2.Size = New System.Drawing.Size(25, 12)
        Me.lblLength2.TabIndex = 31
        Me.lblLength2.Text = "長さ"
        '
        'numCylinderLength
        '
        Me.numCylinderLength.DecimalPlaces = 3
        Me.numCylinderLength.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numCylinderLength.Location = New System.Drawing.Point(75, 15)
        Me.numCylinderLength.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numCylinderLength.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numCylinderLength.Name = "numCylinderLength"
        Me.numCylinderLength.Size = New System.Drawing.Size(71, 19)
        Me.numCylinderLength.TabIndex = 0
        Me.numCylinderLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCylinderLength.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'pageTorus
        '
        Me.pageTorus.Controls.Add(Me.numTorusRing)
        Me.pageTorus.Controls.Add(Me.Label37)
        Me.pageTorus.Controls.Add(Me.Label38)
        Me.pageTorus.Controls.Add(Me.numTorusHen)
        Me.pageTorus.Controls.Add(Me.numTorusInR)
        Me.pageTorus.Controls.Add(Me.Label39)
        Me.pageTorus.Controls.Add(Me.lblR2)
        Me.pageTorus.Controls.Add(Me.numTorusOutR)
        Me.pageTorus.Location = New System.Drawing.Point(4, 22)
        Me.pageTorus.Name = "pageTorus"
        Me.pageTorus.Padding = New System.Windows.Forms.Padding(3)
        Me.pageTorus.Size = New System.Drawing.Size(429, 110)
        Me.pageTorus.TabIndex = 4
        Me.pageTorus.Text = "Torus"
        Me.pageTorus.UseVisualStyleBackColor = True
        '
        'numTorusRing
        '
        Me.numTorusRing.Location = New System.Drawing.Point(197, 43)
        Me.numTorusRing.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numTorusRing.Name = "numTorusRing"
        Me.numTorusRing.Size = New System.Drawing.Size(71, 19)
        Me.numTorusRing.TabIndex = 3
        Me.numTorusRing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numTorusRing.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(152, 45)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(39, 12)
        Me.Label37.TabIndex = 43
        Me.Label37.Text = "辺の数"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(152, 20)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(41, 12)
        Me.Label38.TabIndex = 41
        Me.Label38.Text = "分割数"
        '
        'numTorusHen
        '
        Me.numTorusHen.Location = New System.Drawing.Point(197, 18)
        Me.numTorusHen.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numTorusHen.Name = "numTorusHen"
        Me.numTorusHen.Size = New System.Drawing.Size(71, 19)
        Me.numTorusHen.TabIndex = 2
        Me.numTorusHen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numTorusHen.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'numTorusInR
        '
        Me.numTorusInR.DecimalPlaces = 3
        Me.numTorusInR.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numTorusInR.Location = New System.Drawing.Point(64, 18)
        Me.numTorusInR.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numTorusInR.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numTorusInR.Name = "numTorusInR"
        Me.numTorusInR.Size = New System.Drawing.Size(71, 19)
        Me.numTorusInR.TabIndex = 0
        Me.numTorusInR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numTorusInR.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(29, 20)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(25, 12)
        Me.Label39.TabIndex = 39
        Me.Label39.Text = "太さ"
        '
        'lblR2
        '
        Me.lblR2.AutoSize = True
        Me.lblR2.Location = New System.Drawing.Point(29, 45)
        Me.lblR2.Name = "lblR2"
        Me.lblR2.Size = New System.Drawing.Size(34, 12)
        Me.lblR2.TabIndex = 33
        Me.lblR2.Text = "大きさ"
        '
        'numTorusOutR
        '
        Me.numTorusOutR.DecimalPlaces = 3
        Me.numTorusOutR.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numTorusOutR.Location = New System.Drawing.Point(64, 43)
        Me.numTorusOutR.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numTorusOutR.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.numTorusOutR.Name = "numTorusOutR"
        Me.numTorusOutR.Size = New System.Drawing.Size(71, 19)
        Me.numTorusOutR.TabIndex = 1
        Me.numTorusOutR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numTorusOutR.Value = New Decimal(New Integer() {999001, 0, 0, 196608})
        '
        'pageTeapot
        '
        Me.pageTeapot.Controls.Add(Me.Label1)
        Me.pageTeapot.Location = New System.Drawing.Point(4, 22)
        Me.pageTeapot.Name = "pageTeapot"
        Me.pageTeapot.Padding = New System.Windows.Forms.Padding(3)
        Me.pageTeapot.Size = New System.Drawing.Size(429, 110)
        Me.pageTeapot.TabIndex = 5
        Me.pageTeapot.Text = "Teapot"
        Me.pageTeapot.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "※パラメータはありません"
        '
        'pageFile
        '
        Me.pageFile.Controls.Add(Me.numReferenceAlpha)
        Me.pageFile.Controls.Add(Me.Label6)
        Me.pageFile.Controls.Add(Me.rdFile_X)
        Me.pageFile.Controls.Add(Me.rdFile_Picture)
        Me.pageFile.Controls.Add(Me.Label3)
        Me.pageFile.Controls.Add(Me.txtFile)
        Me.pageFile.Controls.Add(Me.btnFile)
        Me.pageFile.Location = New System.Drawing.Point(4, 22)
        Me.pageFile.Name = "pageFile"
        Me.pageFile.Size = New System.Drawing.Size(429, 110)
        Me.pageFile.TabIndex = 6
        Me.pageFile.Text = "File"
        Me.pageFile.UseVisualStyleBackColor = True
        '
        'numReferenceAlpha
        '
        Me.numReferenceAlpha.Location = New System.Drawing.Point(124, 72)
        Me.numReferenceAlpha.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numReferenceAlpha.Name = "numReferenceAlpha"
        Me.numReferenceAlpha.Size = New System.Drawing.Size(55, 19)
        Me.numReferenceAlpha.TabIndex = 4
        Me.numReferenceAlpha.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numReferenceAlpha.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(53, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "アルファテスト"
        '
        'rdFile_X
        '
        Me.rdFile_X.AutoSize = True
        Me.rdFile_X.Location = New System.Drawing.Point(98, 16)
        Me.rdFile_X.Name = "rdFile_X"
        Me.rdFile_X.Size = New System.Drawing.Size(71, 16)
        Me.rdFile_X.TabIndex = 1
        Me.rdFile_X.Text = "3Dファイル"
        Me.rdFile_X.UseVisualStyleBackColor = True
        '
        'rdFile_Picture
        '
        Me.rdFile_Picture.AutoSize = True
        Me.rdFile_Picture.Checked = True
        Me.rdFile_Picture.Location = New System.Drawing.Point(11, 16)
        Me.rdFile_Picture.Name = "rdFile_Picture"
        Me.rdFile_Picture.Size = New System.Drawing.Size(81, 16)
        Me.rdFile_Picture.TabIndex = 0
        Me.rdFile_Picture.TabStop = True
        Me.rdFile_Picture.Text = "画像ファイル"
        Me.rdFile_Picture.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "ファイル"
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.Location = New System.Drawing.Point(54, 41)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(231, 19)
        Me.txtFile.TabIndex = 2
        '
        'btnFile
        '
        Me.btnFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFile.Location = New System.Drawing.Point(291, 39)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(75, 23)
        Me.btnFile.TabIndex = 3
        Me.btnFile.Text = "参照"
        Me.btnFile.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(351, 372)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 12)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "明るさ"
        '
        'gp3dOption
        '
        Me.gp3dOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gp3dOption.Controls.Add(Me.Label7)
        Me.gp3dOption.Controls.Add(Me.btnDeleteTexture)
        Me.gp3dOption.Controls.Add(Me.btnSetTexture)
        Me.gp3dOption.Controls.Add(Me.numSpecular)
        Me.gp3dOption.Controls.Add(Me.barSpecular)
        Me.gp3dOption.Controls.Add(Me.Label5)
        Me.gp3dOption.Controls.Add(Me.numSpecularSharpness)
        Me.gp3dOption.Controls.Add(Me.numBrightness)
        Me.gp3dOption.Controls.Add(Me.lblDrawColor)
        Me.gp3dOption.Controls.Add(Me.btnDrawColor)
        Me.gp3dOption.Controls.Add(Me.barSpecularSharpness)
        Me.gp3dOption.Controls.Add(Me.Label4)
        Me.gp3dOption.Controls.Add(Me.barBrightness)
        Me.gp3dOption.Controls.Add(Me.Label2)
        Me.gp3dOption.Location = New System.Drawing.Point(4, 152)
        Me.gp3dOption.Name = "gp3dOption"
        Me.gp3dOption.Size = New System.Drawing.Size(429, 214)
        Me.gp3dOption.TabIndex = 63
        Me.gp3dOption.TabStop = False
        Me.gp3dOption.Text = "設定"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(110, 161)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 12)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "なし"
        Me.Label7.Visible = False
        '
        'btnDeleteTexture
        '
        Me.btnDeleteTexture.Location = New System.Drawing.Point(11, 184)
        Me.btnDeleteTexture.Name = "btnDeleteTexture"
        Me.btnDeleteTexture.Size = New System.Drawing.Size(93, 23)
        Me.btnDeleteTexture.TabIndex = 76
        Me.btnDeleteTexture.Text = "テクスチャ削除"
        Me.btnDeleteTexture.UseVisualStyleBackColor = True
        Me.btnDeleteTexture.Visible = False
        '
        'btnSetTexture
        '
        Me.btnSetTexture.Location = New System.Drawing.Point(11, 156)
        Me.btnSetTexture.Name = "btnSetTexture"
        Me.btnSetTexture.Size = New System.Drawing.Size(93, 22)
        Me.btnSetTexture.TabIndex = 75
        Me.btnSetTexture.Text = "テクスチャ指定"
        Me.btnSetTexture.UseVisualStyleBackColor = True
        Me.btnSetTexture.Visible = False
        '
        'numSpecular
        '
        Me.numSpecular.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numSpecular.Location = New System.Drawing.Point(375, 93)
        Me.numSpecular.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numSpecular.Name = "numSpecular"
        Me.numSpecular.Size = New System.Drawing.Size(46, 19)
        Me.numSpecular.TabIndex = 4
        Me.numSpecular.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSpecular.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'barSpecular
        '
        Me.barSpecular.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.barSpecular.AutoSize = False
        Me.barSpecular.LargeChange = 1
        Me.barSpecular.Location = New System.Drawing.Point(74, 90)
        Me.barSpecular.Maximum = 100
        Me.barSpecular.Name = "barSpecular"
        Me.barSpecular.Size = New System.Drawing.Size(295, 28)
        Me.barSpecular.TabIndex = 3
        Me.barSpecular.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 74
        Me.Label5.Text = "反射光"
        '
        'numSpecularSharpness
        '
        Me.numSpecularSharpness.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numSpecularSharpness.Location = New System.Drawing.Point(375, 125)
        Me.numSpecularSharpness.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numSpecularSharpness.Name = "numSpecularSharpness"
        Me.numSpecularSharpness.Size = New System.Drawing.Size(46, 19)
        Me.numSpecularSharpness.TabIndex = 6
        Me.numSpecularSharpness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSpecularSharpness.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'numBrightness
        '
        Me.numBrightness.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numBrightness.Location = New System.Drawing.Point(375, 60)
        Me.numBrightness.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numBrightness.Name = "numBrightness"
        Me.numBrightness.Size = New System.Drawing.Size(46, 19)
        Me.numBrightness.TabIndex = 2
        Me.numBrightness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numBrightness.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblDrawColor
        '
        Me.lblDrawColor.AutoSize = True
        Me.lblDrawColor.BackColor = System.Drawing.Color.Black
        Me.lblDrawColor.Location = New System.Drawing.Point(16, 32)
        Me.lblDrawColor.Name = "lblDrawColor"
        Me.lblDrawColor.Size = New System.Drawing.Size(21, 12)
        Me.lblDrawColor.TabIndex = 71
        Me.lblDrawColor.Text = "　　"
        '
        'btnDrawColor
        '
        Me.btnDrawColor.Location = New System.Drawing.Point(55, 27)
        Me.btnDrawColor.Name = "btnDrawColor"
        Me.btnDrawColor.Size = New System.Drawing.Size(74, 23)
        Me.btnDrawColor.TabIndex = 0
        Me.btnDrawColor.Text = "描画カラー"
        Me.btnDrawColor.UseVisualStyleBackColor = True
        '
        'barSpecularSharpness
        '
        Me.barSpecularSharpness.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.barSpecularSharpness.AutoSize = False
        Me.barSpecularSharpness.LargeChange = 1
        Me.barSpecularSharpness.Location = New System.Drawing.Point(74, 122)
        Me.barSpecularSharpness.Maximum = 100
        Me.barSpecularSharpness.Name = "barSpecularSharpness"
        Me.barSpecularSharpness.Size = New System.Drawing.Size(295, 28)
        Me.barSpecularSharpness.TabIndex = 5
        Me.barSpecularSharpness.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "反射強度"
        '
        'barBrightness
        '
        Me.barBrightness.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.barBrightness.AutoSize = False
        Me.barBrightness.LargeChange = 1
        Me.barBrightness.Location = New System.Drawing.Point(74, 58)
        Me.barBrightness.Maximum = 255
        Me.barBrightness.Name = "barBrightness"
        Me.barBrightness.Size = New System.Drawing.Size(295, 28)
        Me.barBrightness.TabIndex = 1
        Me.barBrightness.TickFrequency = 5
        Me.barBrightness.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.ContextMenuStrip = Me.menuHelp
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 407)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(437, 22)
        Me.StatusStrip1.TabIndex = 64
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblHelp
        '
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(10, 17)
        Me.lblHelp.Text = " "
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
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.コピーToolStripMenuItem.Text = "コピー"
        '
        'frm3d
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 429)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.gp3dOption)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabParam)
        Me.KeyPreview = True
        Me.Name = "frm3d"
        Me.Text = "3Dモデル設定"
        Me.tabParam.ResumeLayout(False)
        Me.pagePlate.ResumeLayout(False)
        Me.pagePlate.PerformLayout()
        CType(Me.numPlateHen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPlateLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageBox.ResumeLayout(False)
        Me.pageBox.PerformLayout()
        CType(Me.numBoxX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBoxZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBoxY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageSphere.ResumeLayout(False)
        Me.pageSphere.PerformLayout()
        CType(Me.numSphereDivY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSphereDivX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSphereR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageCylinder.ResumeLayout(False)
        Me.pageCylinder.PerformLayout()
        CType(Me.numCylinderDivX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCylinderDivY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCylinderTopR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCylinderDownR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCylinderLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageTorus.ResumeLayout(False)
        Me.pageTorus.PerformLayout()
        CType(Me.numTorusRing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTorusHen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTorusInR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTorusOutR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageTeapot.ResumeLayout(False)
        Me.pageTeapot.PerformLayout()
        Me.pageFile.ResumeLayout(False)
        Me.pageFile.PerformLayout()
        CType(Me.numReferenceAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp3dOption.ResumeLayout(False)
        Me.gp3dOption.PerformLayout()
        CType(Me.numSpecular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barSpecular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSpecularSharpness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barSpecularSharpness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabParam As System.Windows.Forms.TabControl
    Friend WithEvents pagePlate As System.Windows.Forms.TabPage
    Friend WithEvents numPlateHen As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHen As System.Windows.Forms.Label
    Friend WithEvents lblLength As System.Windows.Forms.Label
    Friend WithEvents numPlateLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents pageBox As System.Windows.Forms.TabPage
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents numBoxX As System.Windows.Forms.NumericUpDown
    Friend WithEvents numBoxZ As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents numBoxY As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents pageSphere As System.Windows.Forms.TabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents numSphereDivY As System.Windows.Forms.NumericUpDown
    Friend WithEvents numSphereDivX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents numSphereR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblR As System.Windows.Forms.Label
    Friend WithEvents pageCylinder As System.Windows.Forms.TabPage
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents numCylinderDivX As System.Windows.Forms.NumericUpDown
    Friend WithEvents numCylinderDivY As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents numCylinderTopR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents numCylinderDownR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLength2 As System.Windows.Forms.Label
    Friend WithEvents numCylinderLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents pageTorus As System.Windows.Forms.TabPage
    Friend WithEvents numTorusRing As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents numTorusHen As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTorusInR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblR2 As System.Windows.Forms.Label
    Friend WithEvents numTorusOutR As System.Windows.Forms.NumericUpDown
    Friend WithEvents pageTeapot As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gp3dOption As System.Windows.Forms.GroupBox
    Friend WithEvents barBrightness As System.Windows.Forms.TrackBar
    Friend WithEvents barSpecularSharpness As System.Windows.Forms.TrackBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pageFile As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents lblDrawColor As System.Windows.Forms.Label
    Friend WithEvents btnDrawColor As System.Windows.Forms.Button
    Friend WithEvents numBrightness As System.Windows.Forms.NumericUpDown
    Friend WithEvents numSpecularSharpness As System.Windows.Forms.NumericUpDown
    Friend WithEvents numSpecular As System.Windows.Forms.NumericUpDown
    Friend WithEvents barSpecular As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rdFile_X As System.Windows.Forms.RadioButton
    Friend WithEvents rdFile_Picture As System.Windows.Forms.RadioButton
    Friend WithEvents numReferenceAlpha As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents btnSetTexture As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteTexture As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
