''' <summary>
''' Shows a preview window whose picture box DD.dev presents frames into. The picture box is sized
''' from two spinners, and those spinners hold the shared sub_zoomW and sub_zoomH values. formEnable
''' is false until Shown has loaded the spinners, and it is set false again on close. So spinner
''' events and Render_Preview act only while the form is open and set up.
''' </summary>
Public Class frmPreview

    Public formEnable As Boolean = False

    Private Sub frmPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
    Private Sub frmPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub frmPreview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' This is cleared first so that the ValueChanged events raised by the next two assignments
        ' do not write back to the shared values or resize the picture box. createSpr then runs
        ' once below.
        formEnable = False
        With Me
            '画面構成
            .numZoomW.Value = sub_zoomW
            .numZoomH.Value = sub_zoomH
            'コントロール作成
            createSpr()
            '入力コントロール解放
            formEnable = True
        End With
    End Sub

    Private Sub frmPreview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' After close, Render_Preview stops presenting into this form's picture box.
        formEnable = False
    End Sub

    Private Sub numZoomW_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numZoomW.ValueChanged
        If formEnable = True Then
            ' The spinner value is stored back into the shared setting, so the next preview opens
            ' at the same size.
            sub_zoomW = numZoomW.Value
            createSpr()
        End If
    End Sub

    Private Sub numZoomH_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numZoomH.ValueChanged
        If formEnable = True Then
            sub_zoomH = numZoomH.Value
            createSpr()
        End If
    End Sub

    Private Sub createSpr()
        With Me
            ' Width and height are taken straight from the spinners as pixels, so the Decimal
            ' values are converted to Integer.
            .picPreview.Width = .numZoomW.Value
            .picPreview.Height = .numZoomH.Value
        End With
    End Sub

    Public Sub Render_Preview()
        If formEnable = True Then
            present_preview()
        End If
    End Sub
    '//////////////////////////////////////
    '//  Present
    '//////////////////////////////////////
    ' ウィンドウに描く
    Private Sub present_preview()
        ' Any exception from Present is discarded, so a failed frame is skipped and nothing
        ' reaches the caller.
        Try
            DD.dev.Present(Me.picPreview)
        Catch ex As Exception
        End Try
    End Sub
End Class
