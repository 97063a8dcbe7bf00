<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnimeOutGif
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
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.lblFrameMax = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblFrameSize = New System.Windows.Forms.Label()
        Me.lblOneFrame = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.numGifWait = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gpGif = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numGifLoop = New System.Windows.Forms.NumericUpDown()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.menuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numGifWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpGif.SuspendLayout()
        CType(Me.numGifLoop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(310, 246)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(75, 23)
        Me.btnOutput.TabIndex = 0
        Me.btnOutput.Text = "出力"
        Me.btnOutput.UseVisualStyleBackColor = True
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
        Me.GroupBox1.Size = New System.Drawing.Size(373, 102)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力情報"
        '
        'numGifWait
        '
        Me.numGifWait.Location = New System.Drawing.Point(101, 27)
        Me.numGifWait.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numGifWait.Name = "numGifWait"
        Me.numGifWait.Size = New System.Drawing.Size(79, 19)
        Me.numGifWait.TabIndex = 0
        Me.numGifWait.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numGifWait.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "ディレイ時間"
        '
        'gpGif
        '
        Me.gpGif.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpGif.Controls.Add(Me.Label2)
        Me.gpGif.Controls.Add(Me.numGifLoop)
        Me.gpGif.Controls.Add(Me.Label1)
        Me.gpGif.Controls.Add(Me.numGifWait)
        Me.gpGif.Location = New System.Drawing.Point(12, 120)
        Me.gpGif.Name = "gpGif"
        Me.gpGif.Size = New System.Drawing.Size(373, 90)
        Me.gpGif.TabIndex = 78
        Me.gpGif.TabStop = False
        Me.gpGif.Text = "GIFアニメ設定"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 12)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "ループ回数"
        '
        'numGifLoop
        '
        Me.numGifLoop.Location = New System.Drawing.Point(101, 51)
        Me.numGifLoop.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numGifLoop.Name = "numGifLoop"
        Me.numGifLoop.Size = New System.Drawing.Size(79, 19)
        Me.numGifLoop.TabIndex = 1
        Me.numGifLoop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.ContextMenuStrip = Me.menuHelp
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 282)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(397, 22)
        Me.StatusStrip1.TabIndex = 79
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
        Me.lblHelp.Size = New System.Drawing.Size(19, 17)
        Me.lblHelp.Text = "　"
        '
        'frmAnimeOutGif
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 304)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.gpGif)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOutput)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnimeOutGif"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アニメーション画像出力"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numGifWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpGif.ResumeLayout(False)
        Me.gpGif.PerformLayout()
        CType(Me.numGifLoop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents lblFrameSize As System.Windows.Forms.Label
    Friend WithEvents lblOneFrame As System.Windows.Forms.Label
    Friend WithEvents lblFrameMax As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents numGifWait As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gpGif As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numGifLoop As System.Windows.Forms.NumericUpDown
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblHelp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
