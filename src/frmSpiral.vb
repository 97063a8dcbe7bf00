''' <summary>
''' Edits the spiral speed of the anime entry selected in frmAnime.listAnime. Shown loads the box
''' from that entry's p_spiral.p4 only when its shader_no is 5, with formEnable false so that
''' setData ignores that load. After that, each change stores the box value in p4.
''' </summary>
Public Class frmSpiral
    Dim formEnable As Boolean = False


    Private Sub frmSpiral_shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        formEnable = False
        Dim a As Integer = frmAnime.listAnime.SelectedIndex
        With frmAnime_m.anime(a).type_effect
            If .shader_no = 5 Then
                numSpiral_speed.Value = .p_spiral.p4
            End If
        End With
        formEnable = True

    End Sub

    Private Sub setData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSpiral_speed.ValueChanged
        If formEnable Then
            Dim a As Integer = frmAnime.listAnime.SelectedIndex
            With frmAnime_m.anime(a).type_effect
                .p_spiral.p4 = numSpiral_speed.Value
            End With
        End If

    End Sub

End Class
