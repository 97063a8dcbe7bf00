''' <summary>
''' Turns joystick and keyboard input into movement of the first billboard model and the camera. run
''' clears the direction bits in AnalogL_Digital and calls DIN's joystick and keyboard event setup.
''' The *_ToChar handlers OR direction flags into AnalogL_Digital and record their name in KeyStr.
''' run then moves model 0 along the combined direction relative to camera yaw and turns the camera
''' from the stick's Z and Rz axes. KeyStateUpdate is a separate per-key state machine, and
''' Event_ALL applies Camera_Normal's angle speeds before calling Camera_Push_INIT.
''' </summary>
Public Module mKeyEvent
    ''ｷｰｲﾍﾞﾝﾄ内部データ
    Public KeyStr As String = ""
    Public AnalogL_Digital As eKeyDir
    Public AnalogR_Digital As eKeyDir

    ''' <summary>
    ''' Directions are bit flags, so two keys combine by Or. For example, UP Or RIGHT = 3 = UR.
    ''' </summary>
    Public Enum eKeyDir As Byte
        NON = 0
        UP = 1
        RIGHT = 2
        DOWN = 4
        LEFT = 8
        UR = UP Or RIGHT
        RD = RIGHT Or DOWN
        DL = DOWN Or LEFT
        LU = LEFT Or UP
    End Enum

    Public Sub run()
        ' Cleared at the start of every run, so direction bits last only until the next call.
        KeyClear()                      ' 初期化
        DIN.Set_JoyEv()                 ' ｼﾞｮｲｽﾃｨｯｸｲﾍﾞﾝﾄ設定処理
        DIN.Set_KeybordEv()             ' ｷｰﾎﾞｰﾄﾞｲﾍﾞﾝﾄ設定処理

        KeyMove_Digital(AnalogL_Digital)                ' ｲﾍﾞﾝﾄを直接実行
        KeyMove_Camera_Analog(DIN.JoySt.Z, DIN.JoySt.Rz)                ' カメラコントロール
    End Sub


    Public Sub Set_K2E_ToChar()                 ' 登録されているキー入力を行う
        DIN.Init_J2E()
    End Sub

    Public Sub Set_J2E_ToChar()                 ' 登録されているキー入力を行う
        DIN.Init_J2E()
    End Sub

    Public Sub KeyClear()
        AnalogL_Digital = eKeyDir.NON
    End Sub

    Public Sub KeyMove_Digital(ByVal dir As eKeyDir)
        'ｼﾞｮｲｽﾃｨｯｸ設定
        'スティックの入力が方向キーに伝達された時に呼ばれるイベント
        Dim Angle As Single
        Dim Speed As Single      ' 指定した方向に動かす
        ' With Speed 5, Move_PosAdd steps the model 0.05 units per call.
        Speed = 5                              ' スピード設定

        Select Case (dir)
            Case eKeyDir.UP
                Angle = Rad000
            Case eKeyDir.RIGHT
                Angle = Rad090
            Case eKeyDir.DOWN
                Angle = Rad180
            Case eKeyDir.LEFT
                Angle = Rad270
            Case eKeyDir.UR
                Angle = Rad045
            Case eKeyDir.RD
                Angle = Rad135
            Case eKeyDir.DL
                Angle = Rad225
            Case eKeyDir.LU
                Angle = Rad315
            Case Else
                ' Any value outside the eight listed directions ends up here. That includes NON
                ' and opposing pairs such as UP Or DOWN (5). dir, Angle and Speed are all zeroed,
                ' so the model does not move.
                dir = eKeyDir.NON
                Angle = 0
                Speed = 0
        End Select

        ' A nonzero enum value counts as True. The camera yaw is added to the angle so the
        ' direction is relative to the view.
        If dir Then
            Angle += DD.Cam.Camera_ToPos.Angle.X
            Move_PosAdd(0, Angle, Speed)

        End If
    End Sub


    Public Sub KeyMove_Camera_Analog(ByVal x As Single, ByVal y As Single)
        'ｶﾒﾗ設定

        Dim up As Single  'カメラの上下角度
        Dim side As Single

        ' Scales raw stick values down heavily. An x of 1000 adds 0.06 to the camera's X angle.
        side = x * 0.00006F 'カメラの横回転スピード（超遅）

        DD.Cam.Ang_Add_X(side) 'カメラ移動処理XY軸動き

        y = y * 0.00003F
        up = y 'カメラの上下角度

        DD.Cam.Ang_Add_Y(up) 'カメラ移動処理XY軸動き
    End Sub

    Private Sub Move_PosAdd(ByVal ModelNo As Integer, ByVal angle As Single, ByVal spd As Single)

        ' Sine drives X and cosine drives Z. An angle of 0 with spd 5 moves +0.05 along Z and 0
        ' along X.
        Dim x As Single = Math.Sin(angle) * 0.01F * spd
        Dim y As Single = Math.Cos(angle) * 0.01F * spd

        ModelBB(ModelNo).Trans.Pos.X += x
        ModelBB(ModelNo).Trans.Pos.Z += y

        ' The camera's look point follows the model in X and Z only; its Y is left as it was.
        DD.Cam.Camera_ToPos.Position_look.X = ModelBB(ModelNo).Trans.Pos.X
        DD.Cam.Camera_ToPos.Position_look.Z = ModelBB(ModelNo).Trans.Pos.Z
    End Sub


    ''' <summary>
    ''' None goes to Down on press. Down goes to Press if still held, or to Pull if released. Press
    ''' goes to Pull on release. Pull goes to Down or None. So Down and Pull each last one call.
    ''' KeyON and KeyOFF form their own two-state pair that the other states never enter.
    ''' </summary>
    Public Sub KeyStateUpdate(ByRef State As eKeyState, ByRef Pushed As Boolean)
        Select Case State
            Case eKeyState.None
                If Pushed Then State = eKeyState.Down
            Case eKeyState.Down
                If Pushed Then State = eKeyState.Press Else State = eKeyState.Pull
            Case eKeyState.Press
                If Not Pushed Then State = eKeyState.Pull
            Case eKeyState.Pull
                If Pushed Then State = eKeyState.Down Else State = eKeyState.None

            Case eKeyState.KeyON
                If Pushed Then State = eKeyState.KeyON Else State = eKeyState.KeyOFF
            Case eKeyState.KeyOFF
                If Pushed Then State = eKeyState.KeyON Else State = eKeyState.KeyOFF
        End Select
    End Sub
    Private Sub Light_Pos_Xm()

        mDX_Light.mLightMove_Xm(DD.dev, 0, 0.1F)
    End Sub

    Private Sub Light_Pos_Xp()

        mDX_Light.mLightMove_Xp(DD.dev, 0, 0.1F)
    End Sub

    Private Sub Light_Pos_Zm()

        mDX_Light.mLightMove_Zm(DD.dev, 0, 0.1F)
    End Sub

    Private Sub Light_Pos_Zp()

        mDX_Light.mLightMove_Zp(DD.dev, 0, 0.1F)
    End Sub

    Private Sub Cam_Pos_Add_X_Front()
        KeyStr = "Cam_Pos_Add_X"
    End Sub
    Private Sub Cam_Pos_Add_Y_Front()
        KeyStr = "Cam_Pos_Add_Y"
        ' Moves the camera position's Y by the Speed_AngleXp value.
        DD.Cam.Camera_Normal.Position.Y += DD.Cam.Camera_Normal.Speed_AngleXp    ' カメラ座標を変更
    End Sub
    Private Sub Cam_Pos_Add_Z_Front()
        KeyStr = "Cam_Pos_Add_Z"
    End Sub
    Private Sub Cam_Pos_Sub_X_Front()
        KeyStr = "Cam_Pos_Sub_X"
    End Sub
    Private Sub Cam_Pos_Sub_Y_Front()
        KeyStr = "Cam_Pos_Sub_Y"
        DD.Cam.Camera_Normal.Position.Y -= DD.Cam.Camera_Normal.Speed_AngleXp    ' カメラ座標を変更
    End Sub
    Private Sub Cam_Pos_Sub_Z_Front()
        KeyStr = "Cam_Pos_Sub_Z"
    End Sub

    Private Sub Cam_ZoomIn_ToChar()
        KeyStr = "Cam_ZoomIn"

        ' A negative radius change brings the camera closer by 0.5; the zoom-out handler adds 0.5.
        DD.Cam.AddRadius(-0.5)                   ' カメラを近づける
    End Sub

    Private Sub Cam_ZoomOut_ToChar()
        KeyStr = "Cam_ZoomOut"
        DD.Cam.AddRadius(0.5)                    ' カメラを遠ざける

    End Sub


    ''' <summary>
    ''' Among the ToChar handlers, Add_X sets RIGHT, Add_Z sets UP, Sub_X sets LEFT and Sub_Z sets
    ''' DOWN. The Y handlers only record KeyStr.
    ''' </summary>
    Private Sub Cam_Pos_Add_X_ToChar()
        KeyStr = "Cam_Pos_Add_X"
        AnalogL_Digital = AnalogL_Digital Or eKeyDir.RIGHT
    End Sub
    Private Sub Cam_Pos_Add_Y_ToChar()
        KeyStr = "Cam_Pos_Add_Y"
    End Sub
    Private Sub Cam_Pos_Add_Z_ToChar()
        KeyStr = "Cam_Pos_Add_Z"
        AnalogL_Digital = AnalogL_Digital Or eKeyDir.UP
    End Sub
    Private Sub Cam_Pos_Sub_X_ToChar()
        KeyStr = "Cam_Pos_Sub_X"
        AnalogL_Digital = AnalogL_Digital Or eKeyDir.LEFT
    End Sub
    Private Sub Cam_Pos_Sub_Y_ToChar()
        KeyStr = "Cam_Pos_Sub_Y"
    End Sub
    Private Sub Cam_Pos_Sub_Z_ToChar()
        KeyStr = "Cam_Pos_Sub_Z"
        AnalogL_Digital = AnalogL_Digital Or eKeyDir.DOWN
    End Sub

    Private Sub Jump()
        KeyStr = "Jump"
    End Sub
    Private Sub Sw_Gravity()
        KeyStr = "Sw_Gravity"

    End Sub
    Public Sub Sw_Help()
        KeyStr = "Sw_Help"
    End Sub

    Public Sub SaveFrame_Add()
        KeyStr = "SaveFrame_Add"

    End Sub


    Public Sub EffcterEnd()
    End Sub


    Public Sub Event_ALL()

        CAMERA_MOVE()

        DD.Cam.Camera_Push_INIT()
    End Sub

    Public Sub GetPlayerStatus()


    End Sub

    Private Sub CAMERA_MOVE()

        With DD.Cam.Camera_Normal
            ' Positive and negative speeds are applied independently, so both can act in one call.
            ' Example: Speed_AngleXp 2 and Speed_AngleXm 0.5 add a net 1.5 to Angle.X.
            If .Speed_AngleXp > 0 Then .Angle.X += .Speed_AngleXp
            If .Speed_AngleXm > 0 Then .Angle.X -= .Speed_AngleXm
            If .Speed_AngleYp > 0 Then .Angle.Y += .Speed_AngleYp
            If .Speed_AngleYm > 0 Then .Angle.Y -= .Speed_AngleYm
        End With
    End Sub

End Module
