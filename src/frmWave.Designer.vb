<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWave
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numWave_p1 = New System.Windows.Forms.NumericUpDown()
        Me.numWave_speed = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numWave_p2 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numWave_p3 = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.numWave_p1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWave_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWave_p2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWave_p3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "歪み"
        '
        'numWave_p1
        '
        Me.numWave_p1.DecimalPlaces = 2
        Me.numWave_p1.Location = New System.Drawing.Point(85, 44)
        Me.numWave_p1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numWave_p1.Name = "numWave_p1"
        Me.numWave_p1.Size = New System.Drawing.Size(120, 19)
        Me.numWave_p1.TabIndex = 2
        Me.numWave_p1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'numWave_speed
        '
        Me.numWave_speed.DecimalPlaces = 2
        Me.numWave_speed.Location = New System.Drawing.Point(85, 19)
        Me.numWave_speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numWave_speed.Name = "numWave_speed"
        Me.numWave_speed.Size = New System.Drawing.Size(120, 19)
        Me.numWave_speed.TabIndex = 1
        Me.numWave_speed.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "速度"
        '
        'numWave_p2
        '
        Me.numWave_p2.DecimalPlaces = 2
        Me.numWave_p2.Location = New System.Drawing.Point(85, 69)
        Me.numWave_p2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numWave_p2.Name = "numWave_p2"
        Me.numWave_p2.Size = New System.Drawing.Size(120, 19)
        Me.numWave_p2.TabIndex = 3
        Me.numWave_p2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "揺れ幅"
        '
        'numWave_p3
        '
        Me.numWave_p3.DecimalPlaces = 2
        Me.numWave_p3.Location = New System.Drawing.Point(85, 94)
        Me.numWave_p3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numWave_p3.Name = "numWave_p3"
        Me.numWave_p3.Size = New System.Drawing.Size(120, 19)
        Me.numWave_p3.TabIndex = 4
        Me.numWave_p3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "サイズ(%)"
        '
        'frmWave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 221)
        Me.Controls.Add(Me.numWave_p3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.numWave_p2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numWave_speed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numWave_p1)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWave"
        Me.Text = "ウェーブ"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.numWave_p1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWave_speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWave_p2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWave_p3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numWave_p1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numWave_speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numWave_p2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numWave_p3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
