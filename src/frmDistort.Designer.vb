<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDistort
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
        Me.numDistort_speed = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numDistort_p3 = New System.Windows.Forms.NumericUpDown()
        CType(Me.numDistort_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDistort_p3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "速度"
        '
        'numDistort_speed
        '
        Me.numDistort_speed.DecimalPlaces = 2
        Me.numDistort_speed.Location = New System.Drawing.Point(85, 19)
        Me.numDistort_speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numDistort_speed.Name = "numDistort_speed"
        Me.numDistort_speed.Size = New System.Drawing.Size(120, 19)
        Me.numDistort_speed.TabIndex = 1
        Me.numDistort_speed.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "歪み"
        '
        'numDistort_p3
        '
        Me.numDistort_p3.DecimalPlaces = 2
        Me.numDistort_p3.Location = New System.Drawing.Point(85, 44)
        Me.numDistort_p3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numDistort_p3.Name = "numDistort_p3"
        Me.numDistort_p3.Size = New System.Drawing.Size(120, 19)
        Me.numDistort_p3.TabIndex = 2
        Me.numDistort_p3.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'frmDistort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 221)
        Me.Controls.Add(Me.numDistort_p3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numDistort_speed)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDistort"
        Me.Text = "歪み"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.numDistort_speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDistort_p3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numDistort_speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numDistort_p3 As System.Windows.Forms.NumericUpDown
End Class
