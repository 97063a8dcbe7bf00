<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnimeOut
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnimeOut))
        Me.btnOutput = New System.Windows.Forms.Button
        Me.listHeader_ALL = New System.Windows.Forms.ListBox
        Me.listHeader_Out = New System.Windows.Forms.ListBox
        Me.btnHeader_Add = New System.Windows.Forms.Button
        Me.gpHeader = New System.Windows.Forms.GroupBox
        Me.btnHeader_Delete = New System.Windows.Forms.Button
        Me.gpData = New System.Windows.Forms.GroupBox
        Me.btnDown_Data = New System.Windows.Forms.Button
        Me.btnData_Delete = New System.Windows.Forms.Button
        Me.btnUp_Data = New System.Windows.Forms.Button
        Me.listData_ALL = New System.Windows.Forms.ListBox
        Me.btnData_Add = New System.Windows.Forms.Button
        Me.listData_Out = New System.Windows.Forms.ListBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnDefault3D = New System.Windows.Forms.Button
        Me.btnDefault2D = New System.Windows.Forms.Button
        Me.chkHeaderOneLine = New System.Windows.Forms.CheckBox
        Me.chkSectionAdd = New System.Windows.Forms.CheckBox
        Me.gpParts = New System.Windows.Forms.GroupBox
        Me.btnDownParts = New System.Windows.Forms.Button
        Me.btnUp_Parts = New System.Windows.Forms.Button
        Me.btnParts_Delete = New System.Windows.Forms.Button
        Me.listParts_ALL = New System.Windows.Forms.ListBox
        Me.btnParts_Add = New System.Windows.Forms.Button
        Me.listParts_Out = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.gpOption = New System.Windows.Forms.GroupBox
        Me.cmbOrigin = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.numDecimalPlace = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkNameOut = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbEncode = New System.Windows.Forms.ComboBox
        Me.chkDataOut = New System.Windows.Forms.CheckBox
        Me.chkPartsOut = New System.Windows.Forms.CheckBox
        Me.chkHeaderOut = New System.Windows.Forms.CheckBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnLoad = New System.Windows.Forms.Button
        Me.chkFrameAdd = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPreview = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.menuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel
        Me.gpHeader.SuspendLayout()
        Me.gpData.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gpParts.SuspendLayout()
        Me.gpOption.SuspendLayout()
        CType(Me.numDecimalPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOutput
        '
        resources.ApplyResources(Me.btnOutput, "btnOutput")
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'listHeader_ALL
        '
        resources.ApplyResources(Me.listHeader_ALL, "listHeader_ALL")
        Me.listHeader_ALL.FormattingEnabled = True
        Me.listHeader_ALL.Name = "listHeader_ALL"
        Me.listHeader_ALL.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listHeader_ALL.TabStop = False
        '
        'listHeader_Out
        '
        resources.ApplyResources(Me.listHeader_Out, "listHeader_Out")
        Me.listHeader_Out.FormattingEnabled = True
        Me.listHeader_Out.Name = "listHeader_Out"
        Me.listHeader_Out.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listHeader_Out.TabStop = False
        '
        'btnHeader_Add
        '
        resources.ApplyResources(Me.btnHeader_Add, "btnHeader_Add")
        Me.btnHeader_Add.Name = "btnHeader_Add"
        Me.btnHeader_Add.TabStop = False
        Me.btnHeader_Add.UseVisualStyleBackColor = True
        '
        'gpHeader
        '
        Me.gpHeader.Controls.Add(Me.btnHeader_Delete)
        Me.gpHeader.Controls.Add(Me.listHeader_ALL)
        Me.gpHeader.Controls.Add(Me.btnHeader_Add)
        Me.gpHeader.Controls.Add(Me.listHeader_Out)
        resources.ApplyResources(Me.gpHeader, "gpHeader")
        Me.gpHeader.Name = "gpHeader"
        Me.gpHeader.TabStop = False
        '
        'btnHeader_Delete
        '
        resources.ApplyResources(Me.btnHeader_Delete, "btnHeader_Delete")
        Me.btnHeader_Delete.Name = "btnHeader_Delete"
        Me.btnHeader_Delete.TabStop = False
        Me.btnHeader_Delete.UseVisualStyleBackColor = True
        '
        'gpData
        '
        resources.ApplyResources(Me.gpData, "gpData")
        Me.gpData.Controls.Add(Me.btnDown_Data)
        Me.gpData.Controls.Add(Me.btnData_Delete)
        Me.gpData.Controls.Add(Me.btnUp_Data)
        Me.gpData.Controls.Add(Me.listData_ALL)
        Me.gpData.Controls.Add(Me.btnData_Add)
        Me.gpData.Controls.Add(Me.listData_Out)
        Me.gpData.Name = "gpData"
        Me.gpData.TabStop = False
        '
        'btnDown_Data
        '
        resources.ApplyResources(Me.btnDown_Data, "btnDown_Data")
        Me.btnDown_Data.Name = "btnDown_Data"
        Me.btnDown_Data.TabStop = False
        Me.btnDown_Data.UseVisualStyleBackColor = True
        '
        'btnData_Delete
        '
        resources.ApplyResources(Me.btnData_Delete, "btnData_Delete")
        Me.btnData_Delete.Name = "btnData_Delete"
        Me.btnData_Delete.TabStop = False
        Me.btnData_Delete.UseVisualStyleBackColor = True
        '
        'btnUp_Data
        '
        resources.ApplyResources(Me.btnUp_Data, "btnUp_Data")
        Me.btnUp_Data.Name = "btnUp_Data"
        Me.btnUp_Data.TabStop = False
        Me.btnUp_Data.UseVisualStyleBackColor = True
        '
        'listData_ALL
        '
        resources.ApplyResources(Me.listData_ALL, "listData_ALL")
        Me.listData_ALL.FormattingEnabled = True
        Me.listData_ALL.Name = "listData_ALL"
        Me.listData_ALL.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listData_ALL.TabStop = False
        '
        'btnData_Add
        '
        resources.ApplyResources(Me.btnData_Add, "btnData_Add")
        Me.btnData_Add.Name = "btnData_Add"
        Me.btnData_Add.TabStop = False
        Me.btnData_Add.UseVisualStyleBackColor = True
        '
        'listData_Out
        '
        resources.ApplyResources(Me.listData_Out, "listData_Out")
        Me.listData_Out.FormattingEnabled = True
        Me.listData_Out.Name = "listData_Out"
        Me.listData_Out.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listData_Out.TabStop = False
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.btnDefault3D)
        Me.GroupBox3.Controls.Add(Me.btnDefault2D)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btnDefault3D
        '
        resources.ApplyResources(Me.btnDefault3D, "btnDefault3D")
        Me.btnDefault3D.Name = "btnDefault3D"
        Me.btnDefault3D.UseVisualStyleBackColor = True
        '
        'btnDefault2D
        '
        resources.ApplyResources(Me.btnDefault2D, "btnDefault2D")
        Me.btnDefault2D.Name = "btnDefault2D"
        Me.btnDefault2D.UseVisualStyleBackColor = True
        '
        'chkHeaderOneLine
        '
        resources.ApplyResources(Me.chkHeaderOneLine, "chkHeaderOneLine")
        Me.chkHeaderOneLine.Name = "chkHeaderOneLine"
        Me.chkHeaderOneLine.UseVisualStyleBackColor = True
        '
        'chkSectionAdd
        '
        resources.ApplyResources(Me.chkSectionAdd, "chkSectionAdd")
        Me.chkSectionAdd.Name = "chkSectionAdd"
        Me.chkSectionAdd.UseVisualStyleBackColor = True
        '
        'gpParts
        '
        Me.gpParts.Controls.Add(Me.btnDownParts)
        Me.gpParts.Controls.Add(Me.btnUp_Parts)
        Me.gpParts.Controls.Add(Me.btnParts_Delete)
        Me.gpParts.Controls.Add(Me.listParts_ALL)
        Me.gpParts.Controls.Add(Me.btnParts_Add)
        Me.gpParts.Controls.Add(Me.listParts_Out)
        resources.ApplyResources(Me.gpParts, "gpParts")
        Me.gpParts.Name = "gpParts"
        Me.gpParts.TabStop = False
        '
        'btnDownParts
        '
        resources.ApplyResources(Me.btnDownParts, "btnDownParts")
        Me.btnDownParts.Name = "btnDownParts"
        Me.btnDownParts.TabStop = False
        Me.btnDownParts.UseVisualStyleBackColor = True
        '
        'btnUp_Parts
        '
        resources.ApplyResources(Me.btnUp_Parts, "btnUp_Parts")
        Me.btnUp_Parts.Name = "btnUp_Parts"
        Me.btnUp_Parts.TabStop = False
        Me.btnUp_Parts.UseVisualStyleBackColor = True
        '
        'btnParts_Delete
        '
        resources.ApplyResources(Me.btnParts_Delete, "btnParts_Delete")
        Me.btnParts_Delete.Name = "btnParts_Delete"
        Me.btnParts_Delete.TabStop = False
        Me.btnParts_Delete.UseVisualStyleBackColor = True
        '
        'listParts_ALL
        '
        resources.ApplyResources(Me.listParts_ALL, "listParts_ALL")
        Me.listParts_ALL.FormattingEnabled = True
        Me.listParts_ALL.Name = "listParts_ALL"
        Me.listParts_ALL.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listParts_ALL.TabStop = False
        '
        'btnParts_Add
        '
        resources.ApplyResources(Me.btnParts_Add, "btnParts_Add")
        Me.btnParts_Add.Name = "btnParts_Add"
        Me.btnParts_Add.TabStop = False
        Me.btnParts_Add.UseVisualStyleBackColor = True
        '
        'listParts_Out
        '
        resources.ApplyResources(Me.listParts_Out, "listParts_Out")
        Me.listParts_Out.FormattingEnabled = True
        Me.listParts_Out.Name = "listParts_Out"
        Me.listParts_Out.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listParts_Out.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'gpOption
        '
        resources.ApplyResources(Me.gpOption, "gpOption")
        Me.gpOption.Controls.Add(Me.cmbOrigin)
        Me.gpOption.Controls.Add(Me.Label5)
        Me.gpOption.Controls.Add(Me.numDecimalPlace)
        Me.gpOption.Controls.Add(Me.Label4)
        Me.gpOption.Controls.Add(Me.chkNameOut)
        Me.gpOption.Controls.Add(Me.Label2)
        Me.gpOption.Controls.Add(Me.cmbEncode)
        Me.gpOption.Controls.Add(Me.chkDataOut)
        Me.gpOption.Controls.Add(Me.chkPartsOut)
        Me.gpOption.Controls.Add(Me.chkHeaderOut)
        Me.gpOption.Controls.Add(Me.btnSave)
        Me.gpOption.Controls.Add(Me.btnLoad)
        Me.gpOption.Controls.Add(Me.chkFrameAdd)
        Me.gpOption.Controls.Add(Me.chkHeaderOneLine)
        Me.gpOption.Controls.Add(Me.chkSectionAdd)
        Me.gpOption.Name = "gpOption"
        Me.gpOption.TabStop = False
        '
        'cmbOrigin
        '
        Me.cmbOrigin.FormattingEnabled = True
        Me.cmbOrigin.Items.AddRange(New Object() {resources.GetString("cmbOrigin.Items"), resources.GetString("cmbOrigin.Items1")})
        resources.ApplyResources(Me.cmbOrigin, "cmbOrigin")
        Me.cmbOrigin.Name = "cmbOrigin"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'numDecimalPlace
        '
        resources.ApplyResources(Me.numDecimalPlace, "numDecimalPlace")
        Me.numDecimalPlace.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numDecimalPlace.Name = "numDecimalPlace"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkNameOut
        '
        resources.ApplyResources(Me.chkNameOut, "chkNameOut")
        Me.chkNameOut.Name = "chkNameOut"
        Me.chkNameOut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbEncode
        '
        Me.cmbEncode.FormattingEnabled = True
        Me.cmbEncode.Items.AddRange(New Object() {resources.GetString("cmbEncode.Items"), resources.GetString("cmbEncode.Items1")})
        resources.ApplyResources(Me.cmbEncode, "cmbEncode")
        Me.cmbEncode.Name = "cmbEncode"
        '
        'chkDataOut
        '
        resources.ApplyResources(Me.chkDataOut, "chkDataOut")
        Me.chkDataOut.Name = "chkDataOut"
        Me.chkDataOut.UseVisualStyleBackColor = True
        '
        'chkPartsOut
        '
        resources.ApplyResources(Me.chkPartsOut, "chkPartsOut")
        Me.chkPartsOut.Name = "chkPartsOut"
        Me.chkPartsOut.UseVisualStyleBackColor = True
        '
        'chkHeaderOut
        '
        resources.ApplyResources(Me.chkHeaderOut, "chkHeaderOut")
        Me.chkHeaderOut.Name = "chkHeaderOut"
        Me.chkHeaderOut.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        resources.ApplyResources(Me.btnLoad, "btnLoad")
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'chkFrameAdd
        '
        resources.ApplyResources(Me.chkFrameAdd, "chkFrameAdd")
        Me.chkFrameAdd.Name = "chkFrameAdd"
        Me.chkFrameAdd.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtPreview
        '
        resources.ApplyResources(Me.txtPreview, "txtPreview")
        Me.txtPreview.Name = "txtPreview"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.ContextMenuStrip = Me.menuHelp
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'menuHelp
        '
        Me.menuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーToolStripMenuItem})
        Me.menuHelp.Name = "menuHelp"
        resources.ApplyResources(Me.menuHelp, "menuHelp")
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        resources.ApplyResources(Me.コピーToolStripMenuItem, "コピーToolStripMenuItem")
        '
        'lblHelp
        '
        Me.lblHelp.Name = "lblHelp"
        resources.ApplyResources(Me.lblHelp, "lblHelp")
        '
        'frmAnimeOut
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPreview)
        Me.Controls.Add(Me.gpOption)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gpParts)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.gpData)
        Me.Controls.Add(Me.gpHeader)
        Me.Controls.Add(Me.btnOutput)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnimeOut"
        Me.ShowIcon = False
        Me.gpHeader.ResumeLayout(False)
        Me.gpData.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.gpParts.ResumeLayout(False)
        Me.gpOption.ResumeLayout(False)
        Me.gpOption.PerformLayout()
        CType(Me.numDecimalPlace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents listHeader_ALL As System.Windows.Forms.ListBox
    Friend WithEvents listHeader_Out As System.Windows.Forms.ListBox
    Friend WithEvents btnHeader_Add As System.Windows.Forms.Button
    Friend WithEvents gpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents btnHeader_Delete As System.Windows.Forms.Button
    Friend WithEvents gpData As System.Windows.Forms.GroupBox
    Friend WithEvents btnData_Delete As System.Windows.Forms.Button
    Friend WithEvents listData_ALL As System.Windows.Forms.ListBox
    Friend WithEvents btnData_Add As System.Windows.Forms.Button
    Friend WithEvents listData_Out As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDefault3D As System.Windows.Forms.Button
    Friend WithEvents btnDefault2D As System.Windows.Forms.Button
    Friend WithEvents chkHeaderOneLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkSectionAdd As System.Windows.Forms.CheckBox
    Friend WithEvents gpParts As System.Windows.Forms.GroupBox
    Friend WithEvents btnParts_Delete As System.Windows.Forms.Button
    Friend WithEvents listParts_ALL As System.Windows.Forms.ListBox
    Friend WithEvents btnParts_Add As System.Windows.Forms.Button
    Friend WithEvents listParts_Out As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents gpOption As System.Windows.Forms.GroupBox
    Friend WithEvents chkFrameAdd As System.Windows.Forms.CheckBox
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblHelp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents chkDataOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkPartsOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeaderOut As System.Windows.Forms.CheckBox
    Friend WithEvents btnDown_Data As System.Windows.Forms.Button
    Friend WithEvents btnUp_Data As System.Windows.Forms.Button
    Friend WithEvents btnDownParts As System.Windows.Forms.Button
    Friend WithEvents btnUp_Parts As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbEncode As System.Windows.Forms.ComboBox
    Friend WithEvents chkNameOut As System.Windows.Forms.CheckBox
    Friend WithEvents numDecimalPlace As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbOrigin As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents menuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
