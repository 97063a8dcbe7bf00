''' <summary>
''' Computes per-frame shader parameters for an effect animation entry and, when the effect targets
''' the entry's part, hands the shader number and parameters to that part's sprite. actEffect builds
''' w_param, a four-value vector, for each shader number. W usually accumulates a per-frame step,
''' and X, Y and Z carry fixed settings plus the texture or screen size. getEffect_CmbID turns a
''' shader number into a combo index, and getEffect_frmID groups shader numbers into form types.
''' </summary>
Module frmAnime_9_effect
    ''' <summary>
    ''' Shader numbers. getEffect_CmbID uses the same values as combo indices.
    ''' </summary>
    Public Const EFFECT_TYPE_NONE = 0
    Public Const EFFECT_TYPE_WAVE_W = 1
    Public Const EFFECT_TYPE_WAVE_H = 2
    Public Const EFFECT_TYPE_MOSAIC = 3
    Public Const EFFECT_TYPE_MOSAIC2 = 4
    Public Const EFFECT_TYPE_SPIRAL = 5
    Public Const EFFECT_TYPE_DISTORT = 6

    Public Const EFFECT_TYPE_NONE_STR As String = ""
    Public Const EFFECT_TYPE_WAVE_W_STR As String = "ウェーブ(横)"
    Public Const EFFECT_TYPE_WAVE_H_STR As String = "ウェーブ(縦)"
    Public Const EFFECT_TYPE_SPIRAL_STR As String = "うずまき"
    Public Const EFFECT_TYPE_MOSAIC_STR As String = "モザイク"
    Public Const EFFECT_TYPE_MOSAIC2_STR As String = "モザイク2"
    Public Const EFFECT_TYPE_DISTORT_STR As String = "歪み"

    ''' <summary>
    ''' Form groups that getEffect_frmID maps shader numbers onto.
    ''' </summary>
    Public Const EFFECT_FORM_NONE = 0
    Public Const EFFECT_FORM_WAVE = 1
    Public Const EFFECT_FORM_SPIRAL = 2
    Public Const EFFECT_FORM_MOSAIC = 3
    Public Const EFFECT_FORM_DISTORT = 4

    Sub actEffect(ByRef ani As frmAnime_m.stAnime)
        If ani.parts_no < 0 Then Exit Sub
        ' Target 0 binds the effect to the part's own sprite, and 3D parts are skipped in that
        ' case.
        If ani.type_effect.target = 0 Then
            If frmAnime_m.data_ani_draw(ani.parts_no).PartsType = TYPE_3D Then Exit Sub
        End If

        With ani.type_effect
            Dim frmID As Integer
            Select Case .shader_no
                Case EFFECT_TYPE_NONE
                Case EFFECT_TYPE_WAVE_W, EFFECT_TYPE_WAVE_H
                    ' W grows by p4 each frame as a running phase; for example, p4 0.1 gives 0.1,
                    ' 0.2, 0.3 and so on. p1 to p3 pass straight through.
                    .w_param.W += .p_wave.p4
                    .w_param.X = .p_wave.p1
                    .w_param.Y = .p_wave.p2
                    .w_param.Z = .p_wave.p3
                Case EFFECT_TYPE_MOSAIC
                    .w_param.W += .p_mosaic.p4
                    ' X is the accumulated W plus p1, so the mosaic block size keeps growing. Y
                    ' and Z receive the texture size for target 0 and the screen size otherwise.
                    .w_param.X = .w_param.W + .p_mosaic.p1
                    If .target = 0 Then
                        .w_param.Y = frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Width
                        .w_param.Z = frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Height
                    Else
                        .w_param.Y = _data.screenW
                        .w_param.Z = _data.screenH
                    End If
                Case EFFECT_TYPE_MOSAIC2
                    .w_param.X = .p_mosaic.p1
                    If .target = 0 Then
                        .w_param.Y = frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Width
                        .w_param.Z = frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Height
                    Else
                        .w_param.Y = _data.screenW
                        .w_param.Z = _data.screenH
                    End If
                    Dim r As Random = New Random
                    ' Mosaic 2 keeps X fixed at p1 and advances W by p4/50. For example, p4 5
                    ' gives 0.1 per frame.
                    .w_param.W += .p_mosaic.p4 / 50
                Case EFFECT_TYPE_SPIRAL
                    .w_param.W += .p_spiral.p4
                    .w_param.X = .p_spiral.p2
                    If .target = 0 Then
                        ' Y is the width-to-height ratio, so 640x480 gives about 1.333.
                        .w_param.Y = frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Width / frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Height
                    Else
                        .w_param.Y = _data.screenW / _data.screenH
                    End If
                Case EFFECT_TYPE_DISTORT
                    .w_param.W += .p_distort.p4
                    .w_param.X = .p_distort.p2
                    If .target = 0 Then
                        .w_param.Y = frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Width / frmAnime_m.data_ani_draw(ani.parts_no).spr.tex.TexSize.Height
                    Else
                        .w_param.Y = _data.screenW / _data.screenH
                    End If
                    ' Z carries the distort setting p3. As in the spiral case, X carries p2 and Y
                    ' carries the aspect ratio.
                    .w_param.Z = .p_distort.p3
            End Select
            ' The raw shader number is stored, not the form group from getEffect_frmID.
            frmID = .shader_no
            ' Only target 0 writes to the sprite. Other targets keep the values in type_effect
            ' with w_enable set.
            If .target = 0 Then
                frmAnime_m.data_ani_draw(ani.parts_no).spr.shader_no = frmID
                frmAnime_m.data_ani_draw(ani.parts_no).spr.shader_param = .w_param
            End If
            .w_enable = True
        End With
    End Sub

    Function getEffect_CmbID(ByVal shader_no As Integer) As Integer
        Dim cnt As Integer = 0 'EFFECT_TYPE_NONE
        cnt = shader_no
        ' Negative shader numbers map to combo index 0, and other values pass through unchanged.
        If cnt < 0 Then cnt = 0
        getEffect_CmbID = cnt
    End Function
    Function getEffect_frmID(ByVal shader_no As Integer) As Integer
        Dim cnt As Integer = 0
        ' Both wave directions share one form, as do both mosaic types. Unknown numbers fall back
        ' to the none form.
        Select Case shader_no
            Case EFFECT_TYPE_WAVE_W, EFFECT_TYPE_WAVE_H
                cnt = EFFECT_FORM_WAVE
            Case EFFECT_TYPE_SPIRAL
                cnt = EFFECT_FORM_SPIRAL
            Case EFFECT_TYPE_MOSAIC, EFFECT_TYPE_MOSAIC2
                cnt = EFFECT_FORM_MOSAIC
            Case EFFECT_TYPE_DISTORT
                cnt = EFFECT_FORM_DISTORT
            Case Else
                cnt = EFFECT_FORM_NONE
        End Select
        getEffect_frmID = cnt
    End Function

End Module
