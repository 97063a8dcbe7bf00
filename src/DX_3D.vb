' Wraps one Managed DirectX Direct3D device, held in the public field dev that DX_LINE, the shader
' manager and DX_CAMERA are all built from. The constructor and device_reset create the device,
' trying hardware with mixed vertex processing and then software vertex processing, and rebuild
' those helpers on top of it. A frame runs Begin, drawing with world transforms built from a
' D3Trans's position, angle and scale, EndScene, then Present. Present and the DeviceLost handler
' report a lost device, and DeviceReset later restores it and reapplies the state that DeviceSet
' sets.
Imports Microsoft
Imports Microsoft.DirectX
Imports System.Windows
Imports Microsoft.DirectX.Direct3D

Public Class DX_3D
    ''' <summary>
    ''' Shown just before the process ends when neither way of creating the device works.
    ''' </summary>
    Public MSG_DEVICE_FAILD As String = "DirectXの初期化に失敗しました。"

    Public wSurface As Direct3D.Surface
    Public mainSurface As Direct3D.Surface
    Public line As DX_LINE
    Public text As DX_TEXT

    Public Enum eVERTEXMODE
        NONE
        HARDWARE
        SOFTWARE
    End Enum
    Public vertex_mode As eVERTEXMODE = eVERTEXMODE.NONE
    Public dev As Direct3D.Device
    Public Mode As DisplayMode()
    ''' <summary>
    ''' Set to 1 by Handler_Lost and cleared to 0 by DeviceReset only once Reset and the setup after
    ''' it have finished.
    ''' </summary>
    Public Lost As Byte = 0
    Public Cam As DX_CAMERA
    ''' <summary>
    ''' Target is the window handle the device renders into, and param supplies its presentation
    ''' parameters.
    ''' </summary>
    Sub New(ByVal Target As IntPtr, ByVal param As Direct3D.PresentParameters)
        'ＨＡＬデバイスを試す
        Try
            dev = New Direct3D.Device(0, Direct3D.DeviceType.Hardware, Target, _
                             Direct3D.CreateFlags.MixedVertexProcessing, param)
            ' Mixed vertex processing lets the device switch between hardware and software
            ' processing, so the saved _data.SoftwareVertex setting is applied here.
            setSoftwareVertexProcessing(_data.SoftwareVertex)

        Catch ex As DirectX.DirectXException
            'ＨＡＬ失敗。次はソフトバーテックスプロセスを試す　ＨＡＬも対応
            Try
                dev = New Direct3D.Device(0, Direct3D.DeviceType.Hardware, Target, _
                                Direct3D.CreateFlags.SoftwareVertexProcessing, param)
                ' A mixed device could not be created, so software processing is the only mode
                ' left and the setting is updated to match.
                _data.SoftwareVertex = 1 'セーブはしない。
                setSoftwareVertexProcessing(_data.SoftwareVertex)
            Catch ex1 As DirectX.DirectXException
                'ソフトバーテックスでは失敗。現象不明
                System.Windows.Forms.MessageBox.Show(MSG_DEVICE_FAILD)
                End
            End Try
        End Try

        'イベントハンドラーの設定
        AddHandler dev.DeviceLost, AddressOf Handler_Lost
        AddHandler dev.DeviceReset, AddressOf Handler_Reset

        ' DeviceSet, DX_3D_Init and DX_CAMERA all read dev, so they must run only after a device
        ' exists; the camera takes its size from the new viewport.
        DeviceSet()

        DX_3D_Init()
        Cam = New DX_CAMERA(dev.Viewport.Width, dev.Viewport.Height)
    End Sub
    ''' <summary>
    ''' Rebuilds everything from scratch rather than calling Reset, running the same fallback and
    ''' setup sequence as the constructor.
    ''' </summary>
    Public Sub device_reset(ByVal Target As IntPtr, ByVal param As Direct3D.PresentParameters)
        'リセットはクライアントサイズが変わったとき
        'イベントハンドラーは削除しない
        '基本的に初期化部分を全てコピーで問題なし
        line.dispose()

        ' line was built on the old device, so it is released first and recreated by DX_3D_Init on
        ' the new one.
        dev.Dispose()
        '
        'ＨＡＬデバイスを試す
        '
        Try
            dev = New Direct3D.Device(0, Direct3D.DeviceType.Hardware, Target, _
                             Direct3D.CreateFlags.MixedVertexProcessing, param)
            ' Unlike the constructor, a successful mixed device here clears the stored setting
            ' instead of applying it.
            _data.SoftwareVertex = 0

        Catch ex As DirectX.DirectXException
            'ＨＡＬ失敗。次はソフトバーテックスプロセスを試す　ＨＡＬも対応
            Try
                dev = New Direct3D.Device(0, Direct3D.DeviceType.Hardware, Target, _
                                Direct3D.CreateFlags.SoftwareVertexProcessing, param)
                _data.SoftwareVertex = 1 'ソフトバーテックス起動時
                setSoftwareVertexProcessing(_data.SoftwareVertex)
            Catch ex1 As DirectX.DirectXException
                'ソフトバーテックスでは失敗。現象不明
                System.Windows.Forms.MessageBox.Show(MSG_DEVICE_FAILD)
                End
            End Try
        End Try

        'イベントハンドラーの設定
        AddHandler dev.DeviceLost, AddressOf Handler_Lost
        AddHandler dev.DeviceReset, AddressOf Handler_Reset

        DeviceSet()

        DX_3D_Init()
        Cam = New DX_CAMERA(dev.Viewport.Width, dev.Viewport.Height)
    End Sub
    Public Sub DX_3D_Init()
        line = New DX_LINE(dev)
        mShaderManager.mShader_init(dev)
    End Sub
    ''' <summary>
    ''' Builds one PositionColored vertex per point and uploads them into a new buffer stored back
    ''' into List; Point must not be Nothing.
    ''' </summary>
    Public Sub CreateVertex_FromPointList_Line(ByRef List As stPointList)

        '新しい頂点バッファを作る
        ReDim List.Ver(List.Point.Length - 1)
        Dim i As Integer
        For i = 0 To List.Point.Length - 1
            List.Ver(i) = New CustomVertex.PositionColored(List.Point(i).Pos, List.Point(i).Color.ToArgb)
        Next

        ' Pool.Managed keeps a system-memory copy, so the buffer's contents survive a device
        ' Reset.
        List.vbuf = New VertexBuffer(GetType(CustomVertex.PositionColored), _
                                           List.Ver.Length, dev, Usage.None, _
                                           CustomVertex.PositionColored.Format, _
                                           Pool.Managed)
        ' Offset 0 and size 0 lock the whole buffer, so the entire vertex array is written in one
        ' call.
        Using g As GraphicsStream = List.vbuf.Lock(0, 0, 0)
            g.Write(List.Ver)
            g.Dispose()
            List.vbuf.Unlock()
        End Using

    End Sub
    ''' <summary>
    ''' Fills the array in groups of three as the triangle (0,0), (1,0), (0,1) with matching texture
    ''' coordinates; the length checks let a final partial group be filled and then stop.
    ''' </summary>
    Public Sub Set_VertexPT(ByRef ver() As CustomVertex.PositionTextured)
        '画像の大きさ
        Dim W As Single = 1
        Dim H As Single = 1

        If ver Is Nothing Then Stop
        Dim L As Integer = ver.Length
        Dim i As Integer
        ' With 6 vertices, i takes 0, 3 and 6, and at 6 the first check exits; with 5, the group
        ' starting at 3 fills only indices 3 and 4.
        For i = 0 To L Step 3
            If i = ver.Length Then Exit For
            ver(i + 0).X = 0
            ver(i + 0).Y = 0
            ver(i + 0).Tu = 0
            ver(i + 0).Tv = 0
            If i + 1 = ver.Length Then Exit For
            ver(i + 1).X = 1
            ver(i + 1).Y = 0
            ver(i + 1).Tu = W
            ver(i + 1).Tv = 0
            If i + 2 = ver.Length Then Exit For
            ver(i + 2).X = 0
            ver(i + 2).Y = 1
            ver(i + 2).Tu = 0
            ver(i + 2).Tv = H
        Next
    End Sub
    ''' <summary>
    ''' Writes a unit quad into indices 0 to 3 in the order top-left, top-right, bottom-left,
    ''' bottom-right, so ver must hold at least four elements.
    ''' </summary>
    Public Sub Set_Vertex4(ByRef ver() As CustomVertex.PositionTextured)
        '画像の大きさ
        Dim W As Single = 1
        Dim H As Single = 1

        If ver Is Nothing Then Stop

        ver(0).X = 0
        ver(0).Y = 0
        ver(0).Tu = 0
        ver(0).Tv = 0

        ver(1).X = 1
        ver(1).Y = 0
        ver(1).Tu = W
        ver(1).Tv = 0

        ver(2).X = 0
        ver(2).Y = 1
        ver(2).Tu = 0
        ver(2).Tv = H

        ver(3).X = 1
        ver(3).Y = 1
        ver(3).Tu = W
        ver(3).Tv = H
    End Sub
    ''' <summary>
    ''' Angles are stored in degrees and converted here; Angle.X is passed as yaw, Angle.Y as pitch
    ''' and Angle.Z as roll.
    ''' </summary>
    Public Sub SetTrans(ByRef Trans As D3Trans)
        Dim AngleX As Single
        Dim AngleY As Single
        Dim AngleZ As Single
        Dim Scale As Matrix
        Dim Rotate As Matrix
        Dim Cennter As Matrix


        AngleX = Geometry.DegreeToRadian(Trans.Angle.X)
        AngleY = Geometry.DegreeToRadian(Trans.Angle.Y)
        AngleZ = Geometry.DegreeToRadian(Trans.Angle.Z)
        Cennter = Matrix.Identity

        '単位行列を作成。
        Dim macro As Matrix = Matrix.Identity

        'スケール行列とローテーション行列の設定。
        Scale = Matrix.Scaling(Trans.Scale)
        Rotate = Matrix.RotationYawPitchRoll(AngleX, AngleY, AngleZ)
        Cennter = Matrix.Translation(Trans.Pos)

        '単位行列にスケール行列を乗算して
        '最終的なローカル行列を作成する。
        macro = macro * Scale
        macro = macro * Rotate
        macro = macro * Cennter
        dev.SetTransform(TransformType.World, macro)

    End Sub
    ''' <summary>
    ''' Differs from SetTrans only in the multiplication order.
    ''' </summary>
    Public Sub SetTrans_ASP(ByRef Trans As D3Trans)
        Dim AngleX As Single
        Dim AngleY As Single
        Dim AngleZ As Single
        Dim Scale As Matrix
        Dim Rotate As Matrix
        Dim Cennter As Matrix


        AngleX = Geometry.DegreeToRadian(Trans.Angle.X)
        AngleY = Geometry.DegreeToRadian(Trans.Angle.Y)
        AngleZ = Geometry.DegreeToRadian(Trans.Angle.Z)
        Cennter = Matrix.Identity

        '単位行列を作成。
        Dim macro As Matrix = Matrix.Identity

        'スケール行列とローテーション行列の設定。
        Scale = Matrix.Scaling(Trans.Scale)
        Rotate = Matrix.RotationYawPitchRoll(AngleX, AngleY, AngleZ)
        Cennter = Matrix.Translation(Trans.Pos)

        ' Matrix.Multiply replaces macro with macro times its argument, giving
        ' Rotate·Scale·Translation, so any non-uniform scale acts along world axes after the
        ' rotation.
        macro.Multiply(Rotate)
        macro.Multiply(Scale)
        macro.Multiply(Cennter)

        dev.SetTransform(TransformType.World, macro)

    End Sub

    ''' <summary>
    ''' Starts from the current view matrix, so the camera must be set before this call.
    ''' </summary>
    Public Sub SetTrans_BB(ByRef Trans As D3Trans)
        '逆行列のほうが正しい?
        '逆行列使うと真逆に向く
        '↑のは逆行列にしてない
        Dim Macro As Matrix = dev.Transform.View

        Macro.Multiply(Matrix.Scaling(Trans.Scale))
        Macro.Multiply( _
            Matrix.RotationYawPitchRoll( _
                Geometry.DegreeToRadian(Trans.Angle.X), _
                Geometry.DegreeToRadian(Trans.Angle.Y), _
                Geometry.DegreeToRadian(Trans.Angle.Z)))

        Macro.Invert() 'モデルをビルボードにするためにカメラの逆行列をモデルに適用する

        ' Pos is passed to mCalculater.Set_VecToMt_Pos only after Invert, so the inversion never
        ' touches it.
        mCalculater.Set_VecToMt_Pos(Macro, Trans.Pos)

        '全行列をセット
        dev.SetTransform(TransformType.World, Macro)
    End Sub
    ''' <summary>
    ''' Resets the world transform so later drawing is not affected by the last SetTrans call.
    ''' </summary>
    Public Sub TransInit()
        dev.SetTransform(TransformType.World, Matrix.Identity)
    End Sub
    Public Sub Dispose()
        dispose_DX_Global()
    End Sub
    Public Sub clear(ByVal c As Color)
        'バッファ関連を全てクリア
        If _com.pp.EnableAutoDepthStencil Then
            dev.Clear(ClearFlags.Target Or ClearFlags.ZBuffer Or ClearFlags.Stencil, c, 1.0F, 0)
            Exit Sub
        End If
        dev.Clear(ClearFlags.Target, c, 1.0F, 0)
    End Sub
    Public Sub clear_Zbuffer()
        ' Clears only depth, so the next drawing lands in front of everything already drawn.
        dev.Clear(ClearFlags.ZBuffer, Color.Black, 1.0F, 0)
    End Sub
    ''' <summary>
    ''' True from a successful Begin until EndScene.
    ''' </summary>
    Private sceneBegun As Boolean = False
    Public Function Begin() As Boolean
        Try
            dev.BeginScene()
            sceneBegun = True
            '書き込み開始
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub EndScene()
        dev.EndScene()
        sceneBegun = False
    End Sub
    ''' <summary>
    ''' For a frame that failed part way: a scene left open would make every later Begin fail.
    ''' </summary>
    Public Sub EndSceneIfBegun()
        If sceneBegun Then EndScene()
    End Sub
    ''' <summary>
    ''' lost is only ever set to True here, so the caller must reset it to False itself; exceptions
    ''' other than device loss propagate.
    ''' </summary>
    Public Sub Present(ByRef lost As Boolean)
        Try
            ' バックバッファからフロントバッファに転送
            dev.Present()
        Catch ex As DirectX.Direct3D.DeviceLostException
            lost = True
        End Try
    End Sub

    Private Sub Handler_Lost(ByVal sender As Object, ByVal e As EventArgs)
        Lost = 1
    End Sub
    Private Sub Handler_Reset(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    ''' <summary>
    ''' Returns False while the device is still lost, so the caller should keep calling this until
    ''' it returns True.
    ''' </summary>
    Public Function DeviceReset(ByVal pp As Direct3D.PresentParameters) As Boolean
        Dim hr As Direct3D.ResultCode
        '2>デバイスがロストしているかチェックし、リセットできるならリセット。

        dev.CheckCooperativeLevel(hr)

        'デバイスがロストしている場合 EvviLor.ComLib.MESSEGE_DLV_LOST
        Select Case hr
            ' DeviceNotReset means the device can be reset now, so after a short pause it falls
            ' through to Reset below, just as Success does.
            Case Direct3D.ResultCode.DeviceNotReset
                '再起動が必要 外部ともいえる
                System.Threading.Thread.Sleep(10)
            Case Direct3D.ResultCode.DeviceLost
                'デバイスが外部要因で失われた。使えない
                System.Threading.Thread.Sleep(10) 'スレッドを少し休ませる
                Return False
            Case Direct3D.ResultCode.Success
                'Success
            Case Else
                MsgBox("デバイスリセットでエラーが発生しました " & hr)
                Return False 'よくわからないエラーが発生
        End Select

        Try
            'デバイスのリセット
            dev.Reset(pp)
            ' Reset returns render states and lights to their defaults, so DeviceSet reapplies
            ' them and the camera takes on the new back-buffer size.
            DeviceSet()
            Cam.Set_Camera_Cap(pp.BackBufferWidth, pp.BackBufferHeight)
            Lost = 0 ' フラグのリセット
        Catch ex As Exception
            '変な事がおこった
            MsgBox("デバイスリセット時にエラーが発生しました")
        End Try
        Return True
        '<2
    End Function
    ''' <summary>
    ''' Turns on depth testing and sets up light 0 as a white directional light; the constructor,
    ''' device_reset and DeviceReset all call this.
    ''' </summary>
    Public Sub DeviceSet()
        'デバイス準備
        dev.RenderState.ZBufferEnable = True

        'ライト有効化
        mDX_Light.mLightInit_Direction(dev, 0, Color.White, Color.White)
    End Sub
    ''' <summary>
    ''' Atan2 gives radians between −π and π measured from the +X axis; for example (0, 1) gives
    ''' π/2, which Get_Rotate_Deg turns into 90.
    ''' </summary>
    Public Function Get_Rotate_Rad(ByVal X As Integer, ByVal Y As Integer) As Single
        Return Math.Atan2(Y, X)
    End Function
    Public Function Get_Rotate_Deg(ByVal X As Integer, ByVal Y As Integer) As Single
        Return Geometry.RadianToDegree(Get_Rotate_Rad(X, Y))
    End Function
    Public Sub StockScreen()
        Dim mdc As Direct3D.Surface
        Dim v As Direct3D.Viewport
        Dim r As Rectangle

        'バックバッファ保存
        mdc = dev.GetBackBuffer(0, 0, Direct3D.BackBufferType.Mono)

        v = dev.Viewport
        r = New Rectangle(0, 0, v.Width, v.Height)
        mdc.Dispose()
    End Sub

    Public Sub NewSurface(ByRef dest As Direct3D.Surface, ByRef Width As Integer, ByRef Height As Integer, ByRef pool As Pool)
        ' The surface uses the back buffer's format, so it can be copied to and from the back
        ' buffer.
        dest = dev.CreateOffscreenPlainSurface(Width, Height, dev.PresentationParameters.BackBufferFormat, pool)
    End Sub
    Public Sub Surface_Save(ByRef FileName As String, ByRef Format As Direct3D.ImageFileFormat, ByRef Surface As Direct3D.Surface)
        SurfaceLoader.Save(FileName, Format, Surface)
    End Sub

    ''' <summary>
    ''' Skips a Nothing array and Nothing elements, and leaves the disposed surfaces in the array.
    ''' </summary>
    Private Sub Dispose_Surface(ByRef s() As Direct3D.Surface)
        Dim i As Integer
        If Not s Is Nothing Then
            For i = 0 To s.Length - 1
                Dispose_Surface_Sub(s(i))
            Next
        End If
    End Sub
    Private Sub Dispose_Surface_Sub(ByRef s As Direct3D.Surface)
        If s IsNot Nothing Then s.Dispose()
    End Sub
    Private Sub GetSupport()
        Dim m As DisplayMode
        Dim Text As String
        Dim i As Int16
        Dim MaxLine As Int16

        Text = ""
        i = 0
        ' Grows Mode by one element per mode with ReDim Preserve, so it ends up holding every mode
        ' adapter 0 supports, in enumeration order.
        For Each m In Manager.Adapters(0).SupportedDisplayModes
            ReDim Preserve Mode(i)
            Mode(i) = m
            Text = Text & Mode(i).Width & " x "
            Text = Text & Mode(i).Height & " "
            Text = Text & Mode(i).RefreshRate & "Hz "
            Text = Text & Mode(i).Format & vbCrLf
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Picks a sprite-sheet cell (column X, row Y) for the billboard from its animation pattern; an
    ''' unknown pattern shows a message and returns (0, 0).
    ''' </summary>
    Public Function Get_AniXY(ByRef BB As stModelBillBoard) As System.Drawing.Point
        ' Static keeps the last direction row between calls, so when no listed direction is held
        ' the previous row is used again.
        Static AniIndex As Integer = 0
        Dim I As Integer
        With BB.Ani
            'Frame           X           Y
            I = .Frame - 0.5
            Select Case .Pattern
                Case EvviLor.mAnimation.eAniPattern.None
                    Get_AniXY.X = .X
                    Get_AniXY.Y = .Y
                Case EvviLor.mAnimation.eAniPattern.X123123, EvviLor.mAnimation.eAniPattern.X12321
                    'シーンによっていろいろする

                    Get_AniXY.X = .Pat(I).X
                    ' For the X patterns the row follows the stick direction, 0 to 7 for down,
                    ' left, right, up and the four diagonals.
                    Select Case mKeyEvent.AnalogL_Digital
                        Case mKeyEvent.eKeyDir.DOWN
                            AniIndex = 0
                        Case mKeyEvent.eKeyDir.LEFT
                            AniIndex = 1
                        Case mKeyEvent.eKeyDir.RIGHT
                            AniIndex = 2
                        Case mKeyEvent.eKeyDir.UP
                            AniIndex = 3
                        Case mKeyEvent.eKeyDir.DL
                            AniIndex = 4
                        Case mKeyEvent.eKeyDir.RD
                            AniIndex = 5
                        Case mKeyEvent.eKeyDir.LU
                            AniIndex = 6
                        Case mKeyEvent.eKeyDir.UR
                            AniIndex = 7
                    End Select
                    Get_AniXY.Y = AniIndex
                Case EvviLor.mAnimation.eAniPattern.Y123123, EvviLor.mAnimation.eAniPattern.Y12321
                    Get_AniXY.X = .X
                    'Yを調べる
                    Get_AniXY.Y = .Pat(I).Y
                Case EvviLor.mAnimation.eAniPattern.Z
                    Get_AniXY.X = .Pat(I).X
                    Get_AniXY.Y = .Pat(I).Y
                Case EvviLor.mAnimation.eAniPattern.NR
                    Get_AniXY.X = .Pat(I).X
                    Get_AniXY.Y = .Pat(I).Y
                Case Else
                    MsgBox("Set_AniXY Error " & .Pattern)
            End Select
        End With
    End Function
    ''' <summary>
    ''' These adders change the caller's D3Trans through ByRef, one field of position, angle or
    ''' scale at a time.
    ''' </summary>
    Public Sub TransPosX_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Pos.X += Add
    End Sub
    Public Sub TransPosY_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Pos.Y += Add
    End Sub
    Public Sub TransPosZ_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Pos.Z += Add
    End Sub

    Public Sub TransAngleX_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Angle.X += Add
    End Sub
    Public Sub TransAngleY_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Angle.Y += Add
    End Sub
    Public Sub TransAngleZ_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Angle.Z += Add
    End Sub

    Public Sub TransScaleX_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Scale.X += Add
    End Sub
    Public Sub TransScaleY_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Scale.Y += Add
    End Sub
    Public Sub TransScaleZ_Add(ByRef Trans As D3Trans, ByVal Add As Single)
        Trans.Scale.Z += Add
    End Sub

    Public Sub setTarget_main()
        setTarget(0, mainSurface)
    End Sub
    ''' <summary>
    ''' index selects the render-target slot, and slot 0 is the one setTarget_main points back at
    ''' mainSurface.
    ''' </summary>
    Public Sub setTarget(ByVal index As Integer, ByRef s As Direct3D.Surface)
        dev.SetRenderTarget(index, s)
    End Sub
    Public Sub setSoftwareVertexProcessing(ByVal b As Boolean)
        dev.SoftwareVertexProcessing = b
    End Sub
    ''' <summary>
    ''' Only the value 1 turns software processing on, and any other value turns it off.
    ''' </summary>
    Public Sub setSoftwareVertexProcessing(ByVal b As Integer)
        If b = 1 Then
            dev.SoftwareVertexProcessing = True
            Exit Sub
        End If
        dev.SoftwareVertexProcessing = False

    End Sub
    ''' <summary>
    ''' Checks Disposed first, so calling Dispose a second time does not dispose the device again.
    ''' </summary>
    Public Sub dispose_DX_Global()
        If dev IsNot Nothing Then
            If dev.Disposed = False Then dev.Dispose()
        End If
    End Sub
End Class
