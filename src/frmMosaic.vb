''' <summary>
''' Edits the mosaic settings of the anime entry selected in frmAnime.listAnime. Shown loads both
''' boxes from that entry's p_mosaic only when its shader_no is 3 or 4, with formEnable false so
''' that setData ignores those loads. After that, a change to either box stores both values into p1
''' and p4.
''' </summary>
Public Class frmMosaic
    Dim formEnable As Boolean = False


    Private Sub frmMosaic_shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        formEnable = False
        Dim a As Integer = frmAnime.listAnime.SelectedIndex
        With frmAnime_m.anime(a).type_effect
            If .shader_no = 3 Or .shader_no = 4 Then
                numMosaic_p1.Value = .p_mosaic.p1
                numMosaic_speed.Value = .p_mosaic.p4
            End If
        End With
        formEnable = True

    End Sub

    Private Sub setData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numMosaic_p1.ValueChanged, numMosaic_speed.ValueChanged
        If formEnable Then
            Dim a As Integer = frmAnime.listAnime.SelectedIndex
            With frmAnime_m.anime(a).type_effect
                .p_mosaic.p1 = numMosaic_p1.Value
                .p_mosaic.p4 = numMosaic_speed.Value
            End With
        End If

    End Sub

End Class
