Partial Class frmAnime
    Inherits System.Windows.Forms.Form

    Friend WithEvents numRotate_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkRotate_Y As System.Windows.Forms.CheckBox
    Friend WithEvents numRotate_Z As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkRotate_X As System.Windows.Forms.CheckBox
    Friend WithEvents numRotate_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdRotate_Add As System.Windows.Forms.RadioButton
    Friend WithEvents rdRotate_To As System.Windows.Forms.RadioButton
    Friend WithEvents tabScale As System.Windows.Forms.TabPage
    Friend WithEvents pnlScale_Simple As System.Windows.Forms.GroupBox
    Friend WithEvents chkScale_Simple_Turn As System.Windows.Forms.CheckBox
    Friend WithEvents numScale_Simple_Speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbScale_Simple As System.Windows.Forms.ComboBox
    Friend WithEvents rdScale_Simple As System.Windows.Forms.RadioButton
    Friend WithEvents pnlScale As System.Windows.Forms.GroupBox
    Friend WithEvents chkScale_Z As System.Windows.Forms.CheckBox
    Friend WithEvents numScale_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkScale_Y As System.Windows.Forms.CheckBox
    Friend WithEvents numScale_Z As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkScale_X As System.Windows.Forms.CheckBox
    Friend WithEvents numScale_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdScale_Add As System.Windows.Forms.RadioButton
    Friend WithEvents rdScale_To As System.Windows.Forms.RadioButton
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents numScale_Simple_Size As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents numRotate_Simple_MAX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents numRotate_Simple_MIN As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents numScale_Simple_MIN As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents numScale_Simple_MAX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbAnimeEnd As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新規作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GIFアニメ出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
