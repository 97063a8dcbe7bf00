' Declares, for one part of the main window class, the controls that the Windows Forms designer
' manages, two string constants, and a graphics object and bitmap kept under a text-width
' measurement heading. Every control field is Friend WithEvents, so other code in the same
' assembly can reach it, and methods with Handles clauses on it are re-attached to the events of
' whatever object the field is set to. Option Explicit On makes undeclared variables a compile
' error. The System.Math import lets the class call functions such as Abs or Round without the
' Math prefix.
Option Explicit On
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown values are Decimal, so code reading this or the other numeric fields into
    ''' Integer or Double has to convert them, and each value stays within that control's own
    ''' Minimum and Maximum.
    ''' </summary>
    Friend WithEvents numPartsZoomZ As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numZoomH As System.Windows.Forms.NumericUpDown
    Friend WithEvents numZoomW As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Because the field is WithEvents, its CheckedChanged event reaches methods declared with a
    ''' Handles clause on it, whether the user or code changes Checked.
    ''' </summary>
    Friend WithEvents chkZoomEnable As System.Windows.Forms.CheckBox
    Friend WithEvents サブ画面表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ホームページを開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbMask As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlParam As System.Windows.Forms.Panel
    Friend WithEvents pnlParam2 As System.Windows.Forms.Panel
    Friend WithEvents アニメToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stHelp As System.Windows.Forms.StatusStrip
    Friend WithEvents lblHelp As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Although the name starts with btn, the field is a Panel, so it has Click but none of a
    ''' Button's DialogResult or default-button behaviour.
    ''' </summary>
    Friend WithEvents btnColor_Draw As System.Windows.Forms.Panel
    Friend WithEvents gpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents cmbVisible As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numDivH As System.Windows.Forms.NumericUpDown
    Friend WithEvents numDivNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents numDivW As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents アニメーションToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GIFアニメ出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スプライト画像出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents パーツデータ出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 静止画ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 元の大きさで出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 現在の大きさで出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAspect As System.Windows.Forms.CheckBox
    Friend WithEvents btnDrawColor As System.Windows.Forms.Button
    Friend WithEvents chkDrawColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblDrawColor As System.Windows.Forms.Label
    Friend WithEvents スペックチェックToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblTexSize As System.Windows.Forms.Label
    Friend WithEvents D関連設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnScale_mul As System.Windows.Forms.Button
    Friend WithEvents btnScale_div As System.Windows.Forms.Button
    Friend WithEvents btn_ZoomEQ As System.Windows.Forms.Button
    Friend WithEvents btn_ZoomMul2 As System.Windows.Forms.Button
    Friend WithEvents btn_ZoomDiv2 As System.Windows.Forms.Button
    Friend WithEvents 起動時に前回ファイルを読み込むToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox

    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is assigned to a control's ContextMenuStrip property
    ''' or shown from code.
    ''' </summary>
    Friend WithEvents menuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Const fields are shared and fixed at compile time, so changing this value requires a rebuild
    ''' rather than a settings edit.
    ''' </summary>
    Const HOME_PAGE As String = "http://author-home.example/"                                   'ホームページのURL
    Const APP_TITLE As String = "EvviLor"

    'フィルタの文字列

    '==========================================================================================
    '文字幅計測用
    '==========================================================================================
    Dim measure_g As Drawing.Graphics
    Dim measure_bmp As Bitmap
End Class
