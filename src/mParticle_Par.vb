' Emits and moves particles scattered at random positions across the screen area rather than from
' a single point. mParticle_Par_main restarts slot i through mParticle_Par_Start when check_put is
' True, then moves it one step in the same call. Start places the particle randomly within
' mParticle_ScreenW and mParticle_ScreenH and stores the part's draw position in p_pos_o. It then
' picks a move angle in degrees. Move turns that angle and the current speed into a displacement
' and changes the speed by UpDown.
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module mParticle_Par
    '---------------------------------------------------------------------
    '  メイン処理
    '---------------------------------------------------------------------
    Public Sub mParticle_Par_main(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer, ByVal check_put As Boolean)
        If (check_put = True) Then mParticle_Par_Start(ani, i)
        mParticle_Par_Move(ani, i)
    End Sub

    '------------------------------------------------------------------------------
    '	初期化　指定のデータを初期化
    '------------------------------------------------------------------------------
    Public Sub mParticle_Par_Start(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        With ani.type_particle.p_data(i)
            'ランダムで配置
            .p_pos.X = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, frmAnime_8_Particle.mParticle_ScreenW)
            .p_pos.Y = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, frmAnime_8_Particle.mParticle_ScreenH)
            ' A range of 0 is passed for Z, unlike the screen width and height used for X and Y.
            .p_pos.Z = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, 0.0F)

            'パーツの描画位置へ移動
            Dim ptr As Integer = ani.parts_no
            .p_pos_o.X = frmAnime_m.data_ani_draw(ptr).getX
            .p_pos_o.Y = frmAnime_m.data_ani_draw(ptr).getY
            .p_pos_o.Z = frmAnime_m.data_ani_draw(ptr).getZ

            Dim v As Single = ani.type_particle.Move_bure
            ' The range is halved here and the drawn vector is doubled by t.Add(t) below. The
            ' direction spread is therefore twice a random value taken with half of Move_bure.
            v = v / 2

            Dim w As Microsoft.DirectX.Vector3
            w.X = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, v)
            w.Y = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, v)
            w.Z = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, v)
            Dim t As Microsoft.DirectX.Vector3 = w
            t.Add(t)
            '移動角度
            .p_move_angle = t
            ' Move_Angle offsets only the X angle, which is the angle the 2D path rotates by.
            .p_move_angle.X += ani.type_particle.Move_Angle


            'パーティクル自身の角度
            If (ani.type_particle.AngType = 0) Then
                ' AngType 0 zeroes the particle's own angle and 2 copies the move vector. Any
                ' other value leaves p_angle from the slot's earlier use.
                .p_angle = Vec000
            ElseIf (ani.type_particle.AngType = 2) Then
                .p_angle = t
            End If

            .p_speed = ani.type_particle.Speed
            .p_Gravity = 0
            .p_frame = 0
            .p_enable = True
            ' use_count goes up on each start.
            ani.type_particle.use_count += 1
        End With
    End Sub

    Public Sub mParticle_Par_Move(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        Dim m As Integer = ani.type_particle.p_data.Length - 1
        With ani.type_particle.p_data(i)

            Dim mat As Matrix = Matrix.Identity
            ' The speed is a translation along X, which the rotation below turns into a step of
            ' length p_speed. With X angle 90 in 2D, (2,0,0) becomes (0,2,0).
            mat.Translate(.p_speed, 0, 0)
            Dim postable As Vector3 = .p_move_angle
            ' The stored angles are in degrees, but the rotation matrices take radians.
            postable.X = Geometry.DegreeToRadian(postable.X)
            postable.Y = Geometry.DegreeToRadian(postable.Y)
            postable.Z = Geometry.DegreeToRadian(postable.Z)
            If (ani.type_particle.PartsType = TYPE_3D) Then
                ' In 3D the Y, X and Z angles serve as yaw, pitch and roll. Otherwise only the X
                ' angle rotates the step, about Z.
                mat.Multiply(Matrix.RotationYawPitchRoll(postable.Y, postable.X, postable.Z))
            Else
                mat.Multiply(Matrix.RotationZ(postable.X))
            End If
            Dim v As Vector3 = mMatrix.mMatrix_Get_Position(mat)
            .p_pos.Add(v)
            ' UpDown accelerates or slows the particle each step, and the floor at 0 keeps it from
            ' reversing. Example: speed 0.3 with UpDown -0.5 gives 0.
            .p_speed += ani.type_particle.UpDown
            If (.p_speed < 0) Then
                .p_speed = 0
            End If

        End With
    End Sub
End Module
