''' <summary>
''' Edits the two distortion parameters of the animation entry selected in frmAnime's list. On
''' Shown, the boxes are filled from that entry when its shader_no is 6, and a change in either box
''' writes both values back to p3 and p4.
''' </summary>
Public Class frmDistort
    Dim formEnable As Boolean = False


    Private Sub frmDistort_shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Turned off while the boxes are filled, so setData does not write the loaded values back.
        formEnable = False
        Dim a As Integer = frmAnime.listAnime.SelectedIndex
        With frmAnime_m.anime(a).type_effect
            If .shader_no = 6 Then
                numDistort_p3.Value = .p_distort.p3
                numDistort_speed.Value = .p_distort.p4
            End If
        End With
        formEnable = True

    End Sub

    Private Sub setData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDistort_p3.ValueChanged, numDistort_speed.ValueChanged
        If formEnable Then
            Dim a As Integer = frmAnime.listAnime.SelectedIndex
            With frmAnime_m.anime(a).type_effect
                .p_distort.p3 = numDistort_p3.Value
                .p_distort.p4 = numDistort_speed.Value
            End With
        End If

    End Sub

End Class
