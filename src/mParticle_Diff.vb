' Emits and moves particles that start from the draw position of their part and spread in
' randomized directions. mParticle_Diff_main restarts slot i through mParticle_Diff_Start when
' check_put is True, then moves it one step, so a freshly started particle also moves in the same
' call. Start zeroes p_pos, stores the part's draw position in p_pos_o, and picks a move angle in
' degrees. Move turns that angle and the current speed into a displacement, then changes the speed
' by UpDown.
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module mParticle_Diff
    '---------------------------------------------------------------------
    '  メイン処理
    '---------------------------------------------------------------------
    Public Sub mParticle_Diff_main(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer, ByVal check_put As Boolean)
        If (check_put = True) Then mParticle_Diff_Start(ani, i)
        mParticle_Diff_Move(ani, i)
    End Sub

    Public Function mParticle_getMoveAngle() As Microsoft.DirectX.Vector3

    End Function
    '------------------------------------------------------------------------------
    '	初期化　指定のデータを初期化
    '------------------------------------------------------------------------------
    Public Sub mParticle_Diff_Start(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        With ani.type_particle.p_data(i)
            .p_pos.X = 0
            .p_pos.Y = 0
            .p_pos.Z = 0

            'パーツの描画位置へ移動
            Dim ptr As Integer = ani.parts_no
            .p_pos_o.X = frmAnime_m.data_ani_draw(ptr).getX
            .p_pos_o.Y = frmAnime_m.data_ani_draw(ptr).getY
            .p_pos_o.Z = frmAnime_m.data_ani_draw(ptr).getZ

            Dim v As Single = ani.type_particle.Move_bure
            Dim w As Microsoft.DirectX.Vector3
            ' Each axis draws a random value from mParticle_getRandomRange with Move_bure as its
            ' range.
            w.X = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, v)
            w.Y = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, v)
            w.Z = frmAnime_8_Particle.mParticle_getRandomRange(ani.type_particle.rnd, v)
            Dim t As Microsoft.DirectX.Vector3 = w
            ' Adding t to itself doubles the random vector, for example (3,-1,2) becomes (6,-2,4).
            ' Move_Angle is then added to X only.
            t.Add(t)
            '移動角度
            .p_move_angle = t
            .p_move_angle.X += ani.type_particle.Move_Angle

            'パーティクル自身の角度
            If (ani.type_particle.AngType = 0) Then
                ' AngType 0 zeroes the particle's own angle and 2 copies the doubled vector. Any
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

    Public Sub mParticle_Diff_Move(ByRef ani As frmAnime_m.stAnime, ByVal i As Integer)
        Dim m As Integer = ani.type_particle.p_data.Length - 1
        With ani.type_particle.p_data(i)

            Dim mat As Matrix = Matrix.Identity
            ' A translation of p_speed along X is rotated by the move angle, giving a step of
            ' length p_speed in that direction. The translation row (2,0,0) rotated 90° about Z
            ' becomes (0,2,0).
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
            ' UpDown changes speed each step, and the floor at 0 makes a slowing particle stop
            ' rather than reverse. Example: speed 0.3 with UpDown -0.5 gives 0.
            .p_speed += ani.type_particle.UpDown
            If (.p_speed < 0) Then
                .p_speed = 0
            End If

        End With
    End Sub
End Module
