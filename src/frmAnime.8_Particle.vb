' Runs the per-frame particle update for one animation entry whose type_particle structure carries
' all state between frames. Before the pool is set up at w_count 1, a seed may be picked. After
' that, each frame adds Freq to a spawn credit and walks every slot to decide whether it may
' spawn. For each slot it calls the per-type routine, then applies gravity and angle fitting.
' mParticle_check_time then ages live particles and retires them at Time. mParticle_getFade_Per
' turns a particle's age into a 0 to 1 fade ratio.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module frmAnime_8_Particle

    ''' <summary>タイプ：シード値設定</summary>
    Public Const PARTICLE_SEED_NONE As Integer = 0
    ''' <summary>有効（ランダム追加）</summary>
    Public Const PARTICLE_SEED_RANDOM As Integer = 1
    ''' <summary>タイプ：パーティクル再出現</summary>
    Public Const PARTICLE_REPOP_OFF As Integer = 0
    ''' <summary>有効（再出現する）</summary>
    Public Const PARTICLE_REPOP_ON As Integer = 1
    ''' <summary>タイプ：角度指定なし</summary>
    Public Const PARTICLE_ANGTYPE_NONE As Integer = 0
    ''' <summary>タイプ：角度ランダム発生／固定	</summary>
    Public Const PARTICLE_ANGTYPE_RANDOM As Integer = 1
    ''' <summary>タイプ：移動適用</summary>
    Public Const PARTICLE_ANGTYPE_FIT As Integer = 2

    Public Const PARTICLE_ANGTYPE_NONE_STR As String = "なし"
    Public Const PARTICLE_ANGTYPE_RANDOM_STR As String = "発生時にランダム決定"
    Public Const PARTICLE_ANGTYPE_FIT_STR As String = "移動方向に合わせる"

    Public link_Particle_Type As cLink
    Public link_Particle_Zahyo_Type As cLink
    Public link_Particle_Loop As cLink


    ''' <summary>タイプ：拡散</summary>
    Public Const PARTICLE_TYPE_DIFF = 0
    ''' <summary>タイプ：拡散</summary>
    Public Const PARTICLE_TYPE_DIFF_STR = "拡散"
    ''' <summary>タイプ：平行移動</summary>
    Public Const PARTICLE_TYPE_PAR = 1
    ''' <summary>タイプ：平行移動</summary>
    Public Const PARTICLE_TYPE_PAR_STR = "平行移動"
    ''' <summary>タイプ：ゆらゆら</summary>
    Public Const PARTICLE_TYPE_SWING = 2
    ''' <summary>タイプ：ゆらゆら</summary>
    Public Const PARTICLE_TYPE_SWING_STR = "ゆらゆら"

    ''' <summary>タイプ：座標系（相対)</summary>
    Public Const PARTICLE_TYPE_ZAHYO_SOTAI = 0
    ''' <summary>タイプ：座標系（絶対)</summary>
    Public Const PARTICLE_TYPE_ZAHYO_ZETTAI = 1

    ''' <summary>相対</summary>
    Public Const PARTICLE_TYPE_ZAHYO_SOTAI_STR = "相対"

    ''' <summary>絶対</summary>
    Public Const PARTICLE_TYPE_ZAHYO_ZETTAI_STR = "絶対"

    ''' <summary>タイプ：ループしない</summary>
    Public Const PARTICLE_LOOP_NONE = 0
    ''' <summary>タイプ：ループする</summary>
    Public Const PARTICLE_LOOP_ON = 1

    ''' <summary>ループしない</summary>
    Public Const PARTICLE_LOOP_NONE_STR As String = "ループしない"
    Public Const PARTICLE_LOOP_ON_STR As String = "ループする"

    Private rnd As Random

    ''' <summary>
    ''' Half of the screen width and height. actParticle recomputes these on every call.
    ''' </summary>
    Public mParticle_ScreenW As Single
    Public mParticle_ScreenH As Single
    Public Const PARTICLE_MARKER_NONE As Integer = 0
    Public Const PARTICLE_MARKER_ANGLE As Integer = 1

    Public mParticle_maker As Integer = PARTICLE_MARKER_NONE

    Sub mAnime_Particle_setCmb()

    End Sub
    Sub actParticle(ByRef ani As frmAnime_m.stAnime)
        If ani.parts_no < 0 Then Exit Sub
        mParticle_ScreenW = _data.screenW / 2
        mParticle_ScreenH = _data.screenH / 2
        With ani.type_particle
            ' While init_f is still false, each call with random seeding draws a new Seed. The
            ' seed drawn on the w_count 1 call is the one passed to init.
            If .init_f = False Then
                If .Seed_random = PARTICLE_SEED_RANDOM Then
                    Dim r As Random = New Random
                    .Seed = r.Next()
                End If
            End If

            ' On the first frame the pool is built from Num and Seed. PartsType is copied from the
            ' drawn part so mParticle_Fit_Angle can choose between 3D and 2D angles.
            If ani.w_count = 1 Then
                .PartsType = frmAnime_m.data_ani_draw(ani.parts_no).PartsType
                .init(.Num, .Seed)
                .init_f = True
            End If

            ' Freq is spawn credit carried across frames. With Freq 0.5, frame 1 leaves a credit
            ' of 0.5 and spawns nothing; frame 2 reaches 1.0, one free slot may spawn, and the
            ' credit drops to 0.
            .w_FreqCount += .Freq
            For i As Integer = 0 To .p_data.Length - 1
                Dim fInit As Boolean = True
                'まだ出てない && 一回の発生範囲を超えていない
                If .use_count >= .Num Then fInit = False

                '有効な場合再設定する条件を先に設ける
                If .p_data(i).p_enable = True Then
                    '有効なら初期化したいデータは無い
                    fInit = False
                Else
                    '無効／初期状態ならパーティクル発生条件を設置
                    If .w_FreqCount >= 1 Then
                        .w_FreqCount -= 1
                    Else
                        fInit = False
                    End If
                End If

                ' Only the diffuse and parallel types have a per-type routine here. fInit tells
                ' that routine whether this slot spawns this frame.
                Select Case .Particle_Type
                    Case PARTICLE_TYPE_DIFF
                        mParticle_Diff_main(ani, i, fInit)
                    Case PARTICLE_TYPE_PAR
                        mParticle_Par_main(ani, i, fInit)
                End Select
                ' Gravity and angle fitting run on every slot, whether it is enabled or not.
                mParticle_Gravity(ani, i)
                mParticle_Fit_Angle(ani, i)
            Next
            mParticle_check_time(ani)
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds rnd from Seed whenever i is a multiple of SeedReset_Frame, so the random sequence
    ''' repeats. For example, a value of 30 resets at i = 0, 30, 60. A value of 0 or less turns
    ''' resets off.
    ''' </summary>
    Sub mParticle_SeedReset(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        With ani.type_particle
            If .SeedReset_Frame > 0 Then
                If i Mod .SeedReset_Frame = 0 Then
                    .rnd = New Random(.Seed)
                End If
            End If
        End With
    End Sub
    Private Sub mParticle_Gravity(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        ' p_Gravity acts as a falling speed that grows by Gravity each frame. With Gravity 0.5 and
        ' a start of 0, Y moves by 0, 0.5 and 1.0, for a total of 0, 0.5 and 1.5.
        With ani.type_particle.p_data(i)
            .p_pos.Y += .p_Gravity
            .p_Gravity += ani.type_particle.Gravity
        End With
    End Sub

    Private Sub mParticle_Fit_Angle(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        ' Only the fit type changes angles here. The none and random types do nothing in this
        ' routine.
        Select Case ani.type_particle.AngType
            Case PARTICLE_ANGTYPE_NONE
            Case PARTICLE_ANGTYPE_RANDOM
            Case PARTICLE_ANGTYPE_FIT
                With ani.type_particle.p_data(i)
                    ' At frame 0 p_pos_old has not yet been recorded for this particle, so no
                    ' direction is taken. p_pos_old is refreshed on every call below.
                    If .p_frame > 0 Then
                        Dim vec As Vector3
                        vec = .p_pos_old
                        ' The subtract and negate steps leave vec equal to p_pos minus p_pos_old,
                        ' the movement since the previous frame.
                        vec.Subtract(.p_pos)
                        vec.Multiply(-1)
                        If ani.type_particle.PartsType = TYPE_3D Then
                            ' For 3D, the heading in the XY plane becomes the Z rotation and
                            ' atan2(Y, Z) becomes the X rotation. For example, vec (1,1,0) gives a
                            ' Z angle of 45 degrees.
                            Dim xyRad As Single = Math.Atan2(vec.Y, vec.X)
                            Dim xzRad As Single = Math.Atan2(vec.Y, vec.Z)
                            .p_angle.Z = Geometry.RadianToDegree(xyRad)
                            .p_angle.X = Geometry.RadianToDegree(xzRad)
                        Else
                            ' For 2D, the XY heading is stored in p_angle.X.
                            Dim xyRad As Single = Math.Atan2(vec.Y, vec.X)
                            .p_angle.X = Geometry.RadianToDegree(xyRad)
                        End If
                    End If
                    .p_pos_old = .p_pos
                End With
        End Select

    End Sub
    ''' <summary>
    ''' Fade-in ramps from 0 to 1 over FadeIn frames, and fade-in is checked before fade-out.
    ''' Example: FadeIn 10 at frame 5 gives 0.5. Time 100 with FadeOut 20 at frame 90 leaves e = 10,
    ''' giving 0.5. A Time of -1 means no fade-out.
    ''' </summary>
    Function mParticle_getFade_Per(ByRef p As frmAnime_m.stTYPE_PARTICLE, ByVal i As Integer) As Single
        Dim cnt As Single
        Dim s As Integer = p.p_data(i).p_frame
        Dim e As Integer = p.Time - s
        If s < p.FadeIn Then
            cnt = CSng(1 / p.FadeIn) * s
            If cnt > 1 Then cnt = 1
        ElseIf p.Time <> -1 AndAlso e < p.FadeOut Then
            cnt = CSng(1 / p.FadeOut) * e
            If cnt < 0 Then cnt = 0
        Else
            cnt = 1
        End If

        mParticle_getFade_Per = cnt
    End Function
    ''' <summary>
    ''' Advances the age of live particles. When a particle reaches Time it is disabled. Only with
    ''' repop on does use_count drop, freeing room under Num for a new spawn. With repop off,
    ''' retired particles still count toward Num.
    ''' </summary>
    Private Sub mParticle_check_time(ByRef ani As frmAnime_m.stAnime)
        With ani.type_particle
            For i As Integer = 0 To .p_data.Length - 1
                If .p_data(i).p_enable = True Then
                    If .Time <> -1 Then
                        If .p_data(i).p_frame < .Time Then
                            .p_data(i).p_frame += 1
                        Else
                            If .repop = PARTICLE_REPOP_ON Then
                                .p_data(i).p_enable = False
                                ani.type_particle.use_count -= 1
                            Else
                                .p_data(i).p_enable = False
                            End If
                        End If
                    ' With Time at -1 particles live forever, and the age stops at
                    ' Integer.MaxValue so the increment cannot overflow.
                    ElseIf .p_data(i).p_frame < Integer.MaxValue Then
                        .p_data(i).p_frame += 1
                    End If
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Returns the index of the first disabled slot, or -1 when every slot is enabled.
    ''' </summary>
    Private Function mParticle_getID(ByRef ani As frmAnime_m.stAnime) As Integer
        Dim cnt As Integer = -1
        With ani.type_particle
            For i As Integer = 0 To .p_data.Length - 1
                If .p_data(i).p_enable = False Then
                    cnt = i
                    Exit For
                End If
            Next
        End With
        mParticle_getID = cnt
    End Function
    Sub mParticle_draw_maker()

    End Sub

    ''' <summary>
    ''' Returns a uniform value in [-range/4, range/4). For example, range 8 gives a value between
    ''' -2 and 2.
    ''' </summary>
    Public Function mParticle_getRandomRange(ByRef r As Random, ByVal range As Single) As Single
        Dim size As Single = range / 4
        mParticle_getRandomRange = (r.NextDouble() * (size * 2)) - size
    End Function

End Module
