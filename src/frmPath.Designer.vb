<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPath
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
        Me.txtSozai = New System.Windows.Forms.TextBox
        Me.btnSozai = New System.Windows.Forms.Button
        Me.btnData = New System.Windows.Forms.Button
        Me.txtData = New System.Windows.Forms.TextBox
        Me.btnSoft = New System.Windows.Forms.Button
        Me.txtSoft = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtModel = New System.Windows.Forms.TextBox
        Me.btnModel = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtPicOut = New System.Windows.Forms.TextBox
        Me.btnPicOut = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtVri_out = New System.Windows.Forms.TextBox
        Me.btnVri_Out = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtCsv_Out = New System.Windows.Forms.TextBox
        Me.btnCsv_Out = New System.Windows.Forms.Button
        Me.chkAutoCreate = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSozai
        '
        Me.txtSozai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSozai.Location = New System.Drawing.Point(10, 18)
        Me.txtSozai.Name = "txtSozai"
        Me.txtSozai.Size = New System.Drawing.Size(553, 19)
        Me.txtSozai.TabIndex = 0
        '
        'btnSozai
        '
        Me.btnSozai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSozai.Location = New System.Drawing.Point(569, 16)
        Me.btnSozai.Name = "btnSozai"
        Me.btnSozai.Size = New System.Drawing.Size(54, 23)
        Me.btnSozai.TabIndex = 1
        Me.btnSozai.Text = "参照"
        Me.btnSozai.UseVisualStyleBackColor = True
        '
        'btnData
        '
        Me.btnData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnData.Location = New System.Drawing.Point(567, 16)
        Me.btnData.Name = "btnData"
        Me.btnData.Size = New System.Drawing.Size(54, 23)
        Me.btnData.TabIndex = 1
        Me.btnData.Text = "参照"
        Me.btnData.UseVisualStyleBackColor = True
        '
        'txtData
        '
        Me.txtData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtData.Location = New System.Drawing.Point(12, 18)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(549, 19)
        Me.txtData.TabIndex = 0
        '
        'btnSoft
        '
        Me.btnSoft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSoft.Location = New System.Drawing.Point(569, 16)
        Me.btnSoft.Name = "btnSoft"
        Me.btnSoft.Size = New System.Drawing.Size(54, 23)
        Me.btnSoft.TabIndex = 1
        Me.btnSoft.Text = "参照"
        Me.btnSoft.UseVisualStyleBackColor = True
        '
        'txtSoft
        '
        Me.txtSoft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSoft.Location = New System.Drawing.Point(10, 18)
        Me.txtSoft.Name = "txtSoft"
        Me.txtSoft.Size = New System.Drawing.Size(553, 19)
        Me.txtSoft.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(564, 565)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnData)
        Me.GroupBox1.Controls.Add(Me.txtData)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(627, 59)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "データフォルダ(vrt)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnSozai)
        Me.GroupBox2.Controls.Add(Me.txtSozai)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(629, 59)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画像素材フォルダ(png、jpg、bmp)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtSoft)
        Me.GroupBox3.Controls.Add(Me.btnSoft)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 440)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(629, 59)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "画像編集ソフト(exe)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtModel)
        Me.GroupBox4.Controls.Add(Me.btnModel)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(629, 59)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "3D素材フォルダ(x)"
        '
        'txtModel
        '
        Me.txtModel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtModel.Location = New System.Drawing.Point(10, 18)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(553, 19)
        Me.txtModel.TabIndex = 0
        '
        'btnModel
        '
        Me.btnModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnModel.Location = New System.Drawing.Point(569, 16)
        Me.btnModel.Name = "btnModel"
        Me.btnModel.Size = New System.Drawing.Size(54, 23)
        Me.btnModel.TabIndex = 1
        Me.btnModel.Text = "参照"
        Me.btnModel.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.txtPicOut)
        Me.GroupBox5.Controls.Add(Me.btnPicOut)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 226)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(629, 59)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "画像出力フォルダ(png、jpg、bmp)"
        '
        'txtPicOut
        '
        Me.txtPicOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPicOut.Location = New System.Drawing.Point(10, 18)
        Me.txtPicOut.Name = "txtPicOut"
        Me.txtPicOut.Size = New System.Drawing.Size(553, 19)
        Me.txtPicOut.TabIndex = 0
        '
        'btnPicOut
        '
        Me.btnPicOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPicOut.Location = New System.Drawing.Point(569, 16)
        Me.btnPicOut.Name = "btnPicOut"
        Me.btnPicOut.Size = New System.Drawing.Size(54, 23)
        Me.btnPicOut.TabIndex = 1
        Me.btnPicOut.Text = "参照"
        Me.btnPicOut.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.txtVri_out)
        Me.GroupBox6.Controls.Add(Me.btnVri_Out)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 356)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(629, 59)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "パーツデータ出力設定フォルダ(vid)"
        '
        'txtVri_out
        '
        Me.txtVri_out.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVri_out.Location = New System.Drawing.Point(10, 18)
        Me.txtVri_out.Name = "txtVri_out"
        Me.txtVri_out.Size = New System.Drawing.Size(553, 19)
        Me.txtVri_out.TabIndex = 0
        '
        'btnVri_Out
        '
        Me.btnVri_Out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVri_Out.Location = New System.Drawing.Point(569, 16)
        Me.btnVri_Out.Name = "btnVri_Out"
        Me.btnVri_Out.Size = New System.Drawing.Size(54, 23)
        Me.btnVri_Out.TabIndex = 1
        Me.btnVri_Out.Text = "参照"
        Me.btnVri_Out.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.txtCsv_Out)
        Me.GroupBox7.Controls.Add(Me.btnCsv_Out)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 291)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(629, 59)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "パーツデータ出力フォルダ(csv)"
        '
        'txtCsv_Out
        '
        Me.txtCsv_Out.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCsv_Out.Location = New System.Drawing.Point(10, 18)
        Me.txtCsv_Out.Name = "txtCsv_Out"
        Me.txtCsv_Out.Size = New System.Drawing.Size(553, 19)
        Me.txtCsv_Out.TabIndex = 0
        '
        'btnCsv_Out
        '
        Me.btnCsv_Out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCsv_Out.Location = New System.Drawing.Point(569, 16)
        Me.btnCsv_Out.Name = "btnCsv_Out"
        Me.btnCsv_Out.Size = New System.Drawing.Size(54, 23)
        Me.btnCsv_Out.TabIndex = 1
        Me.btnCsv_Out.Text = "参照"
        Me.btnCsv_Out.UseVisualStyleBackColor = True
        '
        'chkAutoCreate
        '
        Me.chkAutoCreate.AutoSize = True
        Me.chkAutoCreate.Checked = True
        Me.chkAutoCreate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoCreate.Location = New System.Drawing.Point(24, 565)
        Me.chkAutoCreate.Name = "chkAutoCreate"
        Me.chkAutoCreate.Size = New System.Drawing.Size(199, 16)
        Me.chkAutoCreate.TabIndex = 8
        Me.chkAutoCreate.Text = "フォルダが存在しない場合は作成する"
        Me.chkAutoCreate.UseVisualStyleBackColor = True
        '
        'frmPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 609)
        Me.Controls.Add(Me.chkAutoCreate)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.KeyPreview = True
        Me.Name = "frmPath"
        Me.Text = "フォルダ・パス設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSozai As System.Windows.Forms.TextBox
    Friend WithEvents btnSozai As System.Windows.Forms.Button
    Friend WithEvents btnData As System.Windows.Forms.Button
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents btnSoft As System.Windows.Forms.Button
    Friend WithEvents txtSoft As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents btnModel As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPicOut As System.Windows.Forms.TextBox
    Friend WithEvents btnPicOut As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtVri_out As System.Windows.Forms.TextBox
    Friend WithEvents btnVri_Out As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCsv_Out As System.Windows.Forms.TextBox
    Friend WithEvents btnCsv_Out As System.Windows.Forms.Button
    Friend WithEvents chkAutoCreate As System.Windows.Forms.CheckBox
End Class
