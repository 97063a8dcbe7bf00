<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMosaic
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
        Me.numMosaic_speed = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numMosaic_p1 = New System.Windows.Forms.NumericUpDown()
        CType(Me.numMosaic_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMosaic_p1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'numMosaic_speed
        '
        Me.numMosaic_speed.DecimalPlaces = 2
        Me.numMosaic_speed.Location = New System.Drawing.Point(85, 19)
        Me.numMosaic_speed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMosaic_speed.Name = "numMosaic_speed"
        Me.numMosaic_speed.Size = New System.Drawing.Size(120, 19)
        Me.numMosaic_speed.TabIndex = 1
        Me.numMosaic_speed.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "サイズ"
        '
        'numMosaic_p1
        '
        Me.numMosaic_p1.DecimalPlaces = 2
        Me.numMosaic_p1.Location = New System.Drawing.Point(85, 44)
        Me.numMosaic_p1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numMosaic_p1.Name = "numMosaic_p1"
        Me.numMosaic_p1.Size = New System.Drawing.Size(120, 19)
        Me.numMosaic_p1.TabIndex = 2
        Me.numMosaic_p1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'frmMosaic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 221)
        Me.Controls.Add(Me.numMosaic_p1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numMosaic_speed)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMosaic"
        Me.Text = "モザイク"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.numMosaic_speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMosaic_p1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numMosaic_speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numMosaic_p1 As System.Windows.Forms.NumericUpDown
End Class
