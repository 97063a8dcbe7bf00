Partial Public Class frmAnime
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents cmbMove_Simple As System.Windows.Forms.ComboBox
    Friend WithEvents rdMove_SimpleAnime As System.Windows.Forms.RadioButton
    Friend WithEvents pnlMove_Func As System.Windows.Forms.GroupBox
    Friend WithEvents l16 As System.Windows.Forms.Label
    Friend WithEvents numMove_Func_n_add As System.Windows.Forms.NumericUpDown
    Friend WithEvents l12 As System.Windows.Forms.Label
    Friend WithEvents l11 As System.Windows.Forms.Label
    Friend WithEvents l9 As System.Windows.Forms.Label
    Friend WithEvents chkMove_Func_Z As System.Windows.Forms.CheckBox
    Friend WithEvents chkMove_Func_Y As System.Windows.Forms.CheckBox
    Friend WithEvents chkMove_Func_X As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numMove_Func_Hosei_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMove_Func_Hosei_Z As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMove_Func_Hosei_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numMove_Func_Mul_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMove_Func_Mul_Z As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMove_Func_Mul_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbMove_Func_Z As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMove_Func_Y As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMove_Func_X As System.Windows.Forms.ComboBox
    Friend WithEvents rdMove_Func As System.Windows.Forms.RadioButton
    Friend WithEvents pnlMove_Pos As System.Windows.Forms.GroupBox
    Friend WithEvents chkMove_Z As System.Windows.Forms.CheckBox
    Friend WithEvents numMove_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMove_Y As System.Windows.Forms.CheckBox
    Friend WithEvents numMove_Z As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMove_X As System.Windows.Forms.CheckBox
    Friend WithEvents numMove_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdMove_Add As System.Windows.Forms.RadioButton
    Friend WithEvents rdMove_To As System.Windows.Forms.RadioButton
    Friend WithEvents tabRotate As System.Windows.Forms.TabPage
    Friend WithEvents pnlRotate_Simple As System.Windows.Forms.GroupBox
    Friend WithEvents chkRotate_Simple_Turn As System.Windows.Forms.CheckBox
    Friend WithEvents numRotate_Simple_Speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbRotate_Simple As System.Windows.Forms.ComboBox
    Friend WithEvents rdRotate_Simple As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRotate As System.Windows.Forms.GroupBox
    Friend WithEvents chkRotate_Z As System.Windows.Forms.CheckBox
#End Region

End Class
