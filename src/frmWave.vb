''' <summary>
''' Edits the wave parameters of the animation entry selected in frmAnime's list. On show, it loads
''' p1 to p3 and the speed into the four numeric controls; afterwards any control change writes all
''' four values back to that entry.
''' </summary>
Public Class frmWave
    ''' <summary>
    ''' False while the controls are being filled, so ValueChanged events raised by those
    ''' assignments do not write back.
    ''' </summary>
    Dim formEnable As Boolean = False


    Private Sub frmWave_shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        formEnable = False
        Dim a As Integer = frmAnime.listAnime.SelectedIndex
        With frmAnime_m.anime(a).type_effect

            ' For any other shader number the controls keep their previous values.
            If .shader_no = 2 Or .shader_no = 1 Then
                numWave_p1.Value = .p_wave.p1
                numWave_p2.Value = .p_wave.p2
                numWave_p3.Value = .p_wave.p3
                numWave_speed.Value = .p_wave.p4
            End If
        End With
        formEnable = True

    End Sub

    Private Sub frmWave_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub setData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numWave_p1.ValueChanged, numWave_speed.ValueChanged, numWave_p2.ValueChanged, numWave_p3.ValueChanged
        If formEnable Then
            Dim a As Integer = frmAnime.listAnime.SelectedIndex
            With frmAnime_m.anime(a).type_effect
                ' All four fields are rewritten on every change, not only the changed one.
                .p_wave.p1 = numWave_p1.Value
                .p_wave.p2 = numWave_p2.Value
                .p_wave.p3 = numWave_p3.Value
                .p_wave.p4 = numWave_speed.Value
            End With
        End If

    End Sub

End Class
