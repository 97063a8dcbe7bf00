Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents gpParts As System.Windows.Forms.GroupBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gpCanvas As System.Windows.Forms.GroupBox
    Friend WithEvents 上書き保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 読込ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 名前を付けて保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picMain As System.Windows.Forms.PictureBox
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listParts As System.Windows.Forms.ListBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents numY As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numX As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents gpParam As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numA As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gpPriority As System.Windows.Forms.GroupBox
    Friend WithEvents btnPriority_MostBack As System.Windows.Forms.Button
    Friend WithEvents btnPriority_MostFront As System.Windows.Forms.Button
    Friend WithEvents btnPriority_Front As System.Windows.Forms.Button
    Friend WithEvents btnPriority_Back As System.Windows.Forms.Button
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents tickReload As System.Windows.Forms.Timer
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents numPartsZoomX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numPartsZoomY As System.Windows.Forms.NumericUpDown
    Friend WithEvents 画像出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMainColor As System.Windows.Forms.Label
    Friend WithEvents btnMainColor As System.Windows.Forms.Button
    Friend WithEvents lblTransparent As System.Windows.Forms.Label
    Friend WithEvents btnTransparent As System.Windows.Forms.Button
    Friend WithEvents chkTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents chkMainColor As System.Windows.Forms.CheckBox
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numAngleX As System.Windows.Forms.NumericUpDown

End Class
