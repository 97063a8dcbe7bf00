' Builds a plain-text hardware report and shows it in the message window. It probes how large a
' pair of 32-bit ARGB bitmaps can be allocated, then reads texture limits, hardware vertex
' processing support and shader versions from the Direct3D device caps. DD.dev must already hold a
' device when the check runs. Other handlers open the 3D settings window and copy the help label's
' text to the clipboard.
Imports Microsoft.DirectX.Direct3D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "スペックチェック"
    ' ================================================================================================
    ' パフォーマンス
    ' ================================================================================================

    Private Sub スペックチェックToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles スペックチェックToolStripMenuItem.Click
        Dim ProcName As String = "スペックチェック"
        Dim msg As String = ""

        'デバイス関連
        Dim spec As Caps = DD.dev.DeviceCaps

        Try
            'ビットマップ作成負荷
            msg &= "【ビットマップ作成】" & vbNewLine
            ' Each row doubles the side: 1024, 2048, 4096, 8192, 16384. At 4 bytes per pixel, the
            ' largest is 1 GiB per bitmap, and two are held at once.
            Dim s As Integer = 1024
            msg &= checkBmpSize(s, s) & vbNewLine
            msg &= checkBmpSize(s * 2, s * 2) & vbNewLine
            msg &= checkBmpSize(s * 4, s * 4) & vbNewLine
            msg &= checkBmpSize(s * 8, s * 8) & vbNewLine
            msg &= checkBmpSize(s * 16, s * 16) & vbNewLine
            msg &= vbNewLine

            'GPU
            msg &= "【GPU関連】" & vbNewLine
            msg &= "　テクスチャ最大サイズ（横）：" & spec.MaxTextureWidth & vbNewLine
            msg &= "　テクスチャ最大サイズ（縦）：" & spec.MaxTextureHeight & vbNewLine
            msg &= vbNewLine
            Dim str As String
            ' Uses the same ○/× marks as the bitmap rows.
            If spec.DeviceCaps.SupportsHardwareTransformAndLight Then
                str = "○"
            Else
                str = "×"
            End If
            msg &= "　ハードウェアによる頂点処理のサポート ：" & str & vbNewLine
            msg &= vbNewLine

            'シェーダー
            msg &= "【シェーダーバージョン】" & vbNewLine
            msg &= "　ピクセルシェーダー：" & spec.PixelShaderVersion.ToString & vbNewLine
            msg &= "　頂点シェーダー：" & spec.VertexShaderVersion.ToString & vbNewLine
            msg &= vbNewLine

        Catch ex As Exception
            ' The report gathered so far is kept, and an error note is appended, so the window
            ' still opens with partial results.
            msg &= vbNewLine
            msg &= vbNewLine
            msg &= "エラーが発生したため、スペックチェックを完了できませんでした。"
            msg &= vbNewLine

        End Try

        ' Shows the default frmMsg instance, then gives it the procedure name as its title and the
        ' report as its body.
        frmMsg.Show()
        frmMsg.setMsg(ProcName, msg)

        Return

    End Sub

    ''' <summary>
    ''' Returns "w x h：" followed by ○ if two bitmaps of that size exist at the same moment, or × if
    ''' either constructor throws.
    ''' </summary>
    Private Function checkBmpSize(ByVal w As Integer, ByVal h As Integer) As String
        Dim msg As String = "　" & w & " x " & h & "："

        Dim bmp As Bitmap = Nothing
        Dim b As Bitmap = Nothing
        Try


            bmp = New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
            b = New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)

            msg &= "○"

        Catch ex As Exception
            msg &= "×"

        Finally
            ' Disposes whichever bitmaps were created, so their memory is freed before the next,
            ' larger size is tried.
            If bmp IsNot Nothing Then bmp.Dispose()
            If b IsNot Nothing Then b.Dispose()

        End Try

        Return msg
    End Function
#End Region

#Region "3D関連設定の項目"
    Private Sub D関連設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles D関連設定ToolStripMenuItem.Click
        frm3d_Config.Show()

    End Sub

#End Region

#Region "自動読込"
    ' *******************************************************************************************************
    ' 自動読込
    ' *******************************************************************************************************
    Private Sub auto_load()




    End Sub

#End Region

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        ' Copies the help label's current text to the clipboard as plain text.
        Clipboard.SetText(lblHelp.Text)
    End Sub

    Private Sub ヘルプToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ヘルプToolStripMenuItem.Click
    End Sub
End Class
