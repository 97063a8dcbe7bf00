<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm3d_Config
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblLightColor = New System.Windows.Forms.Label
        Me.btnLightColor = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.numLightAngleY = New System.Windows.Forms.NumericUpDown
        Me.numLightAngleX = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.numCameraAngleZ = New System.Windows.Forms.NumericUpDown
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.numCameraAngleY = New System.Windows.Forms.NumericUpDown
        Me.numCameraR = New System.Windows.Forms.NumericUpDown
        Me.numCameraAngleX = New System.Windows.Forms.NumericUpDown
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkXZ = New System.Windows.Forms.CheckBox
        Me.chkSoftMode = New System.Windows.Forms.CheckBox
        Me.chkAA = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        CType(Me.numLightAngleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLightAngleX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numCameraAngleZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCameraAngleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCameraR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCameraAngleX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblLightColor)
        Me.GroupBox2.Controls.Add(Me.btnLightColor)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.numLightAngleY)
        Me.GroupBox2.Controls.Add(Me.numLightAngleX)
        Me.GroupBox2.Location = New System.Drawing.Point(192, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(166, 163)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ライト設定"
        '
        'lblLightColor
        '
        Me.lblLightColor.AutoSize = True
        Me.lblLightColor.BackColor = System.Drawing.Color.Black
        Me.lblLightColor.Location = New System.Drawing.Point(35, 96)
        Me.lblLightColor.Name = "lblLightColor"
        Me.lblLightColor.Size = New System.Drawing.Size(21, 12)
        Me.lblLightColor.TabIndex = 54
        Me.lblLightColor.Text = "　　"
        Me.lblLightColor.Visible = False
        '
        'btnLightColor
        '
        Me.btnLightColor.Location = New System.Drawing.Point(60, 91)
        Me.btnLightColor.Name = "btnLightColor"
        Me.btnLightColor.Size = New System.Drawing.Size(68, 23)
        Me.btnLightColor.TabIndex = 2
        Me.btnLightColor.Text = "カラー"
        Me.btnLightColor.UseVisualStyleBackColor = True
        Me.btnLightColor.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(20, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 12)
        Me.Label20.TabIndex = 52
        Me.Label20.Text = "角度Y"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(20, 30)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 12)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "角度X"
        '
        'numLightAngleY
        '
        Me.numLightAngleY.DecimalPlaces = 3
        Me.numLightAngleY.Location = New System.Drawing.Point(60, 51)
        Me.numLightAngleY.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numLightAngleY.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numLightAngleY.Name = "numLightAngleY"
        Me.numLightAngleY.Size = New System.Drawing.Size(68, 19)
        Me.numLightAngleY.TabIndex = 1
        Me.numLightAngleY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numLightAngleX
        '
        Me.numLightAngleX.DecimalPlaces = 3
        Me.numLightAngleX.Location = New System.Drawing.Point(60, 28)
        Me.numLightAngleX.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numLightAngleX.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numLightAngleX.Name = "numLightAngleX"
        Me.numLightAngleX.Size = New System.Drawing.Size(68, 19)
        Me.numLightAngleX.TabIndex = 0
        Me.numLightAngleX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.numCameraAngleZ)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.numCameraAngleY)
        Me.GroupBox1.Controls.Add(Me.numCameraR)
        Me.GroupBox1.Controls.Add(Me.numCameraAngleX)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(174, 163)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "カメラ設定"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(51, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 12)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "角度Z"
        '
        'numCameraAngleZ
        '
        Me.numCameraAngleZ.DecimalPlaces = 3
        Me.numCameraAngleZ.Location = New System.Drawing.Point(91, 76)
        Me.numCameraAngleZ.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numCameraAngleZ.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numCameraAngleZ.Name = "numCameraAngleZ"
        Me.numCameraAngleZ.Size = New System.Drawing.Size(68, 19)
        Me.numCameraAngleZ.TabIndex = 56
        Me.numCameraAngleZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 105)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 12)
        Me.Label19.TabIndex = 55
        Me.Label19.Text = "中心からの距離"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 12)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "角度Y"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(51, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 12)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "角度X"
        '
        'numCameraAngleY
        '
        Me.numCameraAngleY.DecimalPlaces = 3
        Me.numCameraAngleY.Location = New System.Drawing.Point(91, 51)
        Me.numCameraAngleY.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numCameraAngleY.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numCameraAngleY.Name = "numCameraAngleY"
        Me.numCameraAngleY.Size = New System.Drawing.Size(68, 19)
        Me.numCameraAngleY.TabIndex = 1
        Me.numCameraAngleY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numCameraR
        '
        Me.numCameraR.DecimalPlaces = 3
        Me.numCameraR.Location = New System.Drawing.Point(91, 103)
        Me.numCameraR.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numCameraR.Name = "numCameraR"
        Me.numCameraR.Size = New System.Drawing.Size(68, 19)
        Me.numCameraR.TabIndex = 2
        Me.numCameraR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCameraR.Value = New Decimal(New Integer() {1, 0, 0, 262144})
        '
        'numCameraAngleX
        '
        Me.numCameraAngleX.DecimalPlaces = 3
        Me.numCameraAngleX.Location = New System.Drawing.Point(91, 28)
        Me.numCameraAngleX.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numCameraAngleX.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numCameraAngleX.Name = "numCameraAngleX"
        Me.numCameraAngleX.Size = New System.Drawing.Size(68, 19)
        Me.numCameraAngleX.TabIndex = 0
        Me.numCameraAngleX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkXZ)
        Me.GroupBox3.Controls.Add(Me.chkSoftMode)
        Me.GroupBox3.Controls.Add(Me.chkAA)
        Me.GroupBox3.Location = New System.Drawing.Point(364, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(204, 163)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "その他"
        '
        'chkXZ
        '
        Me.chkXZ.AutoSize = True
        Me.chkXZ.Location = New System.Drawing.Point(15, 64)
        Me.chkXZ.Name = "chkXZ"
        Me.chkXZ.Size = New System.Drawing.Size(102, 16)
        Me.chkXZ.TabIndex = 2
        Me.chkXZ.Text = "XZ線を表示する"
        Me.chkXZ.UseVisualStyleBackColor = True
        '
        'chkSoftMode
        '
        Me.chkSoftMode.AutoSize = True
        Me.chkSoftMode.Location = New System.Drawing.Point(15, 31)
        Me.chkSoftMode.Name = "chkSoftMode"
        Me.chkSoftMode.Size = New System.Drawing.Size(160, 16)
        Me.chkSoftMode.TabIndex = 0
        Me.chkSoftMode.Text = "頂点処理をソフトウェアで行う"
        Me.chkSoftMode.UseVisualStyleBackColor = True
        '
        'chkAA
        '
        Me.chkAA.AutoSize = True
        Me.chkAA.Location = New System.Drawing.Point(15, 128)
        Me.chkAA.Name = "chkAA"
        Me.chkAA.Size = New System.Drawing.Size(94, 16)
        Me.chkAA.TabIndex = 1
        Me.chkAA.Text = "アンチエイリアス"
        Me.chkAA.UseVisualStyleBackColor = True
        Me.chkAA.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(492, 205)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frm3d_Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 240)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm3d_Config"
        Me.ShowIcon = False
        Me.Text = "3D関連設定"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numLightAngleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLightAngleX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numCameraAngleZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCameraAngleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCameraR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCameraAngleX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents numLightAngleY As System.Windows.Forms.NumericUpDown
    Friend WithEvents numLightAngleX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLightColor As System.Windows.Forms.Label
    Friend WithEvents btnLightColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numCameraAngleY As System.Windows.Forms.NumericUpDown
    Friend WithEvents numCameraR As System.Windows.Forms.NumericUpDown
    Friend WithEvents numCameraAngleX As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAA As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkSoftMode As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numCameraAngleZ As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkXZ As System.Windows.Forms.CheckBox
End Class
