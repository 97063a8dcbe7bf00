<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnimeOutSprite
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
        Me.components = New System.ComponentModel.Container()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.gpSprite = New System.Windows.Forms.GroupBox()
        Me.lblTotalPattern = New System.Windows.Forms.Label()
        Me.lblHusoku = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotalSize = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.numDivH = New System.Windows.Forms.NumericUpDown()
        Me.numDivW = New System.Windows.Forms.NumericUpDown()
        Me.lblFrameMax = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblFrameSize = New System.Windows.Forms.Label()
        Me.lblOneFrame = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.menuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gpSprite.SuspendLayout()
        CType(Me.numDivH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDivW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(296, 240)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(75, 23)
        Me.btnOutput.TabIndex = 0
        Me.btnOutput.Text = "出力"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'gpSprite
        '
        Me.gpSprite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpSprite.Controls.Add(Me.lblTotalPattern)
        Me.gpSprite.Controls.Add(Me.lblHusoku)
        Me.gpSprite.Controls.Add(Me.Label15)
        Me.gpSprite.Controls.Add(Me.Label7)
        Me.gpSprite.Controls.Add(Me.Label3)
        Me.gpSprite.Controls.Add(Me.lblTotalSize)
        Me.gpSprite.Controls.Add(Me.Label22)
        Me.gpSprite.Controls.Add(Me.numDivH)
        Me.gpSprite.Controls.Add(Me.numDivW)
        Me.gpSprite.Location = New System.Drawing.Point(12, 97)
        Me.gpSprite.Name = "gpSprite"
        Me.gpSprite.Size = New System.Drawing.Size(359, 126)
        Me.gpSprite.TabIndex = 2
        Me.gpSprite.TabStop = False
        Me.gpSprite.Text = "スプライトアニメ設定"
        '
        'lblTotalPattern
        '
        Me.lblTotalPattern.AutoSize = True
        Me.lblTotalPattern.Location = New System.Drawing.Point(83, 73)
        Me.lblTotalPattern.Name = "lblTotalPattern"
        Me.lblTotalPattern.Size = New System.Drawing.Size(23, 12)
        Me.lblTotalPattern.TabIndex = 76
        Me.lblTotalPattern.Text = "100"
        '
        'lblHusoku
        '
        Me.lblHusoku.AutoSize = True
        Me.lblHusoku.Location = New System.Drawing.Point(155, 73)
        Me.lblHusoku.Name = "lblHusoku"
        Me.lblHusoku.Size = New System.Drawing.Size(138, 12)
        Me.lblHusoku.TabIndex = 72
        Me.lblHusoku.Text = "※出力スペースが足りません"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(22, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 12)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "分割数（縦）"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 12)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "パターン数："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 12)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "合計サイズ："
        '
        'lblTotalSize
        '
        Me.lblTotalSize.AutoSize = True
        Me.lblTotalSize.Location = New System.Drawing.Point(83, 95)
        Me.lblTotalSize.Name = "lblTotalSize"
        Me.lblTotalSize.Size = New System.Drawing.Size(55, 12)
        Me.lblTotalSize.TabIndex = 71
        Me.lblTotalSize.Text = "100 x 100"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(22, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 12)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "分割数（横）"
        '
        'numDivH
        '
        Me.numDivH.Location = New System.Drawing.Point(93, 44)
        Me.numDivH.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numDivH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDivH.Name = "numDivH"
        Me.numDivH.Size = New System.Drawing.Size(69, 19)
        Me.numDivH.TabIndex = 1
        Me.numDivH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDivH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numDivW
        '
        Me.numDivW.Location = New System.Drawing.Point(93, 22)
        Me.numDivW.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numDivW.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDivW.Name = "numDivW"
        Me.numDivW.Size = New System.Drawing.Size(69, 19)
        Me.numDivW.TabIndex = 0
        Me.numDivW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDivW.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblFrameMax
        '
        Me.lblFrameMax.AutoSize = True
        Me.lblFrameMax.Location = New System.Drawing.Point(96, 46)
        Me.lblFrameMax.Name = "lblFrameMax"
        Me.lblFrameMax.Size = New System.Drawing.Size(23, 12)
        Me.lblFrameMax.TabIndex = 75
        Me.lblFrameMax.Text = "100"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(39, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 12)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "フレーム数："
        '
        'lblFrameSize
        '
        Me.lblFrameSize.AutoSize = True
        Me.lblFrameSize.Location = New System.Drawing.Point(95, 25)
        Me.lblFrameSize.Name = "lblFrameSize"
        Me.lblFrameSize.Size = New System.Drawing.Size(55, 12)
        Me.lblFrameSize.TabIndex = 69
        Me.lblFrameSize.Text = "100 x 100"
        '
        'lblOneFrame
        '
        Me.lblOneFrame.AutoSize = True
        Me.lblOneFrame.Location = New System.Drawing.Point(22, 25)
        Me.lblOneFrame.Name = "lblOneFrame"
        Me.lblOneFrame.Size = New System.Drawing.Size(77, 12)
        Me.lblOneFrame.TabIndex = 68
        Me.lblOneFrame.Text = "フレームサイズ："
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.ContextMenuStrip = Me.menuHelp
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 276)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(383, 22)
        Me.StatusStrip1.TabIndex = 76
        Me.StatusStrip1.Text = "StatusStrip1"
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
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(13, 17)
        Me.lblHelp.Text = "  "
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblFrameSize)
        Me.GroupBox1.Controls.Add(Me.lblOneFrame)
        Me.GroupBox1.Controls.Add(Me.lblFrameMax)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 79)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力情報"
        '
        'frmAnimeOutSprite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 298)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.gpSprite)
        Me.Controls.Add(Me.btnOutput)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnimeOutSprite"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アニメーション画像出力"
        Me.gpSprite.ResumeLayout(False)
        Me.gpSprite.PerformLayout()
        CType(Me.numDivH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDivW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents gpSprite As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFrameSize As System.Windows.Forms.Label
    Friend WithEvents lblOneFrame As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numDivH As System.Windows.Forms.NumericUpDown
    Friend WithEvents numDivW As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTotalPattern As System.Windows.Forms.Label
    Friend WithEvents lblFrameMax As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblHusoku As System.Windows.Forms.Label
    Friend WithEvents lblTotalSize As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblHelp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents menuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
