''' <summary>
''' Fades a draw entry's alpha and RGB toward type_color.draw_color. On the first step (w_count 1),
''' actColor stores the current A and DrawColor channels in ani.w_a, w_r, w_g and w_b and sets
''' chkDrawColor. Each step up to getActFrame then sets every enabled channel to its start plus the
''' per-step share of the distance times w_count, clamped to 0 to 255. Alpha goes to the A field,
''' and the three colour channels are written back together into DrawColor.
''' </summary>
Module frmAnime_5_Color

    '------------------------------------------------------------------------------
    '　色アニメ　定数
    '------------------------------------------------------------------------------
    Public Const COLOR_TYPE_TO As Integer = 0

    Public Sub actColor(ByRef ani As stAnime)
        If ani.parts_no < 0 Then Exit Sub

        With ani.type_color
            If .color_type = COLOR_TYPE_TO Then
                'フレーム：初期処理
                If ani.w_count = 1 Then
                    ' Start values are taken only on the first step, so later steps measure from
                    ' the same base.
                    ani.w_a = data_ani_draw(ani.parts_no).A
                    ani.w_r = data_ani_draw(ani.parts_no).DrawColor.R
                    ani.w_g = data_ani_draw(ani.parts_no).DrawColor.G
                    ani.w_b = data_ani_draw(ani.parts_no).DrawColor.B
                    data_ani_draw(ani.parts_no).chkDrawColor = True

                End If
                Dim chkCount As Integer = ani.getActFrame()
                ' This is the same window as the scale animation: updates stop once w_count passes
                ' the step count, taken as at least 1.
                If Math.Max(chkCount, 1) >= ani.w_count Then
                    Dim one_chk As Integer
                    ' Only a count of 0 is mapped to a divisor of 1, which lets the first step
                    ' reach the target.
                    If chkCount = 0 Then
                        one_chk = 1
                    Else
                        one_chk = chkCount
                    End If
                    Dim a As Integer
                    Dim r As Integer
                    Dim g As Integer
                    Dim b As Integer

                    If .chk_a = True Then
                        Dim da As Single = (.draw_color.A - ani.w_a) / one_chk
                        da = da * ani.w_count
                        ' Example: w_a 100, target 200, chkCount 4 gives 25 per frame, so frame 2
                        ' gives 150. The result is clamped to 0 to 255.
                        a = ani.w_a + da
                        If a > 255 Then a = 255
                        If a < 0 Then a = 0
                        data_ani_draw(ani.parts_no).A = a

                    End If

                    If .chk_r = True Then
                        Dim dr As Single = (.draw_color.R - ani.w_r) / one_chk
                        dr = dr * ani.w_count
                        ' Storing the Single sum in an Integer rounds it to the nearest whole
                        ' number, with halves going to the even neighbour, so 112.5 becomes 112.
                        r = ani.w_r + dr
                        If r > 255 Then r = 255
                        If r < 0 Then r = 0

                    Else
                        ' A disabled channel keeps its current value, because all three channels
                        ' are rewritten together below.
                        r = data_ani_draw(ani.parts_no).DrawColor.R
                    End If

                    If .chk_g = True Then
                        Dim dg As Single = (.draw_color.G - ani.w_g) / one_chk
                        dg = dg * ani.w_count
                        g = ani.w_g + dg
                        If g > 255 Then g = 255
                        If g < 0 Then g = 0
                    Else
                        g = data_ani_draw(ani.parts_no).DrawColor.G
                    End If

                    If .chk_b = True Then
                        Dim db As Single = (.draw_color.B - ani.w_b) / one_chk
                        db = db * ani.w_count
                        b = ani.w_b + db
                        If b > 255 Then b = 255
                        If b < 0 Then b = 0
                    Else
                        b = data_ani_draw(ani.parts_no).DrawColor.B
                    End If

                    ' The colour is stored with alpha 255; transparency is carried only by the
                    ' separate A field set above.
                    data_ani_draw(ani.parts_no).DrawColor = Color.FromArgb(255, r, g, b)
                End If
            End If
        End With

    End Sub
End Module
