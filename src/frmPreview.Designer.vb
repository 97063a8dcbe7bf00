<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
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
        Me.numZoomH = New System.Windows.Forms.NumericUpDown
        Me.numZoomW = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.picPreview = New System.Windows.Forms.PictureBox
        CType(Me.numZoomH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numZoomW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numZoomH
        '
        Me.numZoomH.Location = New System.Drawing.Point(126, 7)
        Me.numZoomH.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numZoomH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numZoomH.Name = "numZoomH"
        Me.numZoomH.Size = New System.Drawing.Size(62, 19)
        Me.numZoomH.TabIndex = 24
        Me.numZoomH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numZoomH.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'numZoomW
        '
        Me.numZoomW.Location = New System.Drawing.Point(35, 7)
        Me.numZoomW.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numZoomW.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numZoomW.Name = "numZoomW"
        Me.numZoomW.Size = New System.Drawing.Size(62, 19)
        Me.numZoomW.TabIndex = 23
        Me.numZoomW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numZoomW.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(103, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "縦"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "横"
        '
        'picPreview
        '
        Me.picPreview.Location = New System.Drawing.Point(12, 31)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(151, 114)
        Me.picPreview.TabIndex = 25
        Me.picPreview.TabStop = False
        '
        'frmPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 181)
        Me.Controls.Add(Me.picPreview)
        Me.Controls.Add(Me.numZoomH)
        Me.Controls.Add(Me.numZoomW)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label7)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "frmPreview"
        Me.Text = "サブ画面"
        CType(Me.numZoomH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numZoomW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numZoomH As System.Windows.Forms.NumericUpDown
    Friend WithEvents numZoomW As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
End Class
