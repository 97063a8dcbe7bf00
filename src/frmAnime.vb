' A designer-generated partial Windows Forms class that declares the controls of a form: panels,
' labels, combo boxes, numeric fields, an effect tab page, group boxes holding radio buttons and a
' text box, and a context menu with one item. Each control field is Friend WithEvents, so members
' of this class can bind its events through Handles clauses. Four state fields follow: a public
' Direct3D surface, two public Booleans and one private Boolean.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAnime
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMouse_msg As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents tabEffect As System.Windows.Forms.TabPage
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmbEffect_Target As System.Windows.Forms.ComboBox
    Friend WithEvents pnlParticle As System.Windows.Forms.Panel
    Friend WithEvents cmbParticle As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbEffectType As System.Windows.Forms.ComboBox
    Friend WithEvents pnlEffect As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numSkip As System.Windows.Forms.NumericUpDown
    Friend WithEvents gpOther_Visible As System.Windows.Forms.GroupBox
    Friend WithEvents gpOther_Memo As System.Windows.Forms.GroupBox
    Friend WithEvents txtOther_MemoText As System.Windows.Forms.TextBox
    Friend WithEvents rdOther_MemoAdd As System.Windows.Forms.RadioButton
    Friend WithEvents rdOther_MemoSet As System.Windows.Forms.RadioButton
    Friend WithEvents numOther_TargetFrame As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdOther_TypeMemo As System.Windows.Forms.RadioButton
    Friend WithEvents rdOther_TypeVisible As System.Windows.Forms.RadioButton
    Friend WithEvents chkOther_target As System.Windows.Forms.CheckBox
    Friend WithEvents menuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Like shown_f, this starts False, the default for a Boolean field, until some code assigns
    ''' it.
    ''' </summary>
    Public formEnable As Boolean

    ''' <summary>
    ''' Public field, so any code holding the form can read or replace this surface directly.
    ''' </summary>
    Public animeSurface As Microsoft.DirectX.Direct3D.Surface
    Public shown_f As Boolean
    ''' <summary>
    ''' Private, so only members of this class can change it.
    ''' </summary>
    Private w_XZ_Line As Boolean

End Class
