Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX
Imports System.Math


''' <summary>
''' Helpers that act on dev.Lights(n), where n is the light index. Every call here changes one slot
''' of the device's light array; the caller owns that index and must keep it within the light count
''' the device supports.
''' </summary>
Module mDX_Light

#Region "定義"

    ''' <summary>
    ''' ライトを初期化します。（平行光源）
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="n">ライト番号</param>
    ''' <param name="Diffuse">照明色</param>
    ''' <param name="Ambient">環境色</param>
    ''' <remarks></remarks>
    Public Sub mLightInit_Direction(ByRef dev As Device, ByVal n As Integer, ByVal Diffuse As Color, ByVal Ambient As Color)

        ' Lighting is a device-wide render state, so setting up any single light here also
        ' switches lighting on for everything drawn afterwards.
        dev.RenderState.Lighting = True '光源を有効

        ' A directional light uses only Direction. Position, Range and attenuation are not used,
        ' so the light needs mLightSet_Direction after this before it points anywhere chosen.
        dev.Lights(n).Type = LightType.Directional                  '平行光源
        dev.Lights(n).Diffuse = Diffuse                             '照明色   （目の片方に与えられる光）
        dev.Lights(n).Ambient = Ambient                             '環境色
        ' This light gives white highlights, while the point light below gives none.
        dev.Lights(n).Specular = Color.White
        dev.Lights(n).Enabled = True                                '光源を有効
    End Sub

    ''' <summary>
    ''' ライトを初期化します。（照明光源）
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="n">ライト番号</param>
    ''' <param name="Diffuse">照明色</param>
    ''' <param name="Ambient">環境色</param>
    ''' <remarks></remarks>
    Public Sub mLightInit_Point(ByRef dev As Device, ByVal n As Integer, ByVal Diffuse As Color, ByVal Ambient As Color)

        ' Turns lighting on for the whole device, as in the directional setup.
        dev.RenderState.Lighting = True                             '光源を有効

        dev.Lights(n).Type = LightType.Point                        '照明光源
        dev.Lights(n).Diffuse = Diffuse                           '照明色   （目の片方に与えられる光）
        dev.Lights(n).Ambient = Ambient                            '環境色
        ' A black specular colour means this light adds no specular highlight to any material.
        dev.Lights(n).Specular = Color.Black
        dev.Lights(n).Enabled = True
        ' Starts 10 units above the origin. The Move helpers shift it from here.
        dev.Lights(n).Position = New Vector3(0.0F, 10.0F, 0.0F)     '位置
        ' Vertices farther than 10000 units from the light get nothing from it.
        dev.Lights(n).Range = 10000.0F                               '光の到達距離
        ' Intensity is scaled by 1 / (Attenuation0 + Attenuation1*d + Attenuation2*d*d). With 1
        ' here and the other two terms at 0, the scale stays 1 at every distance up to Range.
        dev.Lights(n).Attenuation0 = 1.0F                           '光の減衰度   1に近いほど光の減衰が遅い 0だと無限に届く
    End Sub
#End Region



#Region "Direction"

    ''' <summary>
    ''' 照明を回転させる
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="n">ライト番号</param>
    ''' <remarks></remarks>
    Public Sub mLightRotate(ByRef dev As Device, ByVal n As Integer)

        Dim cnt As Integer = System.Environment.TickCount
        Dim Dir As Vector3

        Dir.X = -Cos(cnt / 1.0F)
        Dir.Y = -0.3F
        Dir.Z = Sin(cnt / 1.0F)

        dev.Lights(n).Direction = Dir
        dev.Lights(n).Update()
    End Sub

    ''' <summary>
    ''' 照明の角度を設定する
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="n">ライト番号</param>
    ''' <param name="angleX">照明のX座標周りの角度</param>
    ''' <param name="angleY">照明のY座標周りの角度</param>
    ''' <remarks></remarks>
    Public Sub mLightSet_Direction(ByRef dev As Device, ByVal n As Integer, ByVal angleX As Single, ByVal angleY As Single)


        ' 平行光の方向ベクトルを求める
        ' The direction vector of a parallel beam is calculated.
        ' X軸周りの角度 angleX[deg]、Y軸周りの角度 angleY[deg]の場合、ライトの方向ベクトルは次のように計算できる。
        ' When the angle angleY[deg] around the angle angleX[deg] and the Y-axis around the X-axis , the direction vector of the light is calculated as follows.

        ' ベクトルの長さ
        ' The length of the vector
        Dim length As Single = 1

        ' angle[deg] -> angle[rad]
        Dim inRadiansX As Single = Geometry.DegreeToRadian(angleX)
        ' 180 degrees becomes π radians, and 90 degrees becomes π/2.
        Dim inRadiansY As Single = Geometry.DegreeToRadian(angleY)

        ' 計算
        Dim Dir As Vector3
        ' Always a unit vector. (angleX, angleY) = (0, 0) gives (1, 0, 0). (90, 0) gives (0, 0,
        ' 1). (0, 90) gives (0, 1, 0).
        Dir.X = CType(length * Cos(inRadiansX) * Cos(inRadiansY), Single)
        Dir.Y = CType(length * Sin(inRadiansY), Single)
        Dir.Z = CType(length * Sin(inRadiansX) * Cos(inRadiansY), Single)

        '変更
        dev.Lights(n).Direction = Dir
        ' Update sends the edited light to the device. The Init, Position and Move helpers do not
        ' call it, so callers must call Update after them for the change to show.
        dev.Lights(n).Update()
    End Sub

    ''' <summary>
    ''' 照明の角度を取得する
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="n">ライト番号</param>
    ''' <remarks></remarks>
    Public Function mLightGet_Direction(ByRef dev As Device, ByVal n As Integer) As Vector3
        Return dev.Lights(n).Direction
    End Function
#End Region




#Region "Position"

    ''' <summary>
    ''' 照明の位置を設定する
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="n">ライト番号</param>
    ''' <param name="Pos"></param>
    ''' <remarks></remarks>
    Public Sub mLightSet_Position(ByRef dev As Device, ByVal n As Integer, ByVal Pos As Vector3)
        dev.Lights(n).Position = Pos
    End Sub

    ''' <summary>
    ''' 光源を有効にするかどうか
    ''' （ライトは光源数だけ用意でき、最大で8個まで作れます。ただし、その8つ全てを有効にはできず、デフォルトでは4つまでになっていたり、ビデオカードによっては2個までしか有効にできなかったり、１個も有効にできない場合があります。・・・３Ｄグラフィックスカードの場合、8つ全てを有効にできます。）
    ''' </summary>
    ''' <param name="bool"></param>
    ''' <remarks></remarks>
    Public Sub mLightSet_Enable(ByRef bool As Boolean)
        ' This acts on DD.dev, not on a device passed in, and it touches every slot, including
        ' lights never set up. bool is only read.
        For i As Integer = 0 To DD.dev.Lights.Count - 1
            DD.dev.Lights(i).Enabled = bool
        Next
    End Sub

    ''' <summary>
    ''' 照明の位置を取得する
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <remarks></remarks>
    Public Function mLightGet_Position(ByRef dev As Device, ByVal No As Integer) As Vector3
        Return dev.Lights(No).Position
    End Function
#End Region

'================================================================
'================================================================

#Region "Move"
    ''' <summary>
    ''' 照明を左へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">移動する値</param>
    ''' <remarks></remarks>
    Public Sub mLightMove_Xm(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        ' Only one coordinate changes. A negative Val moves the light the other way. No Update is
        ' called.
        dev.Lights(No).XPosition -= Val
    End Sub

    ''' <summary>
    ''' 照明を右へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">移動する値</param>
    ''' <remarks></remarks>
    Public Sub mLightMove_Xp(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).XPosition += Val
    End Sub

    ''' <summary>
    ''' 照明を上へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">移動する値</param>
    ''' <remarks></remarks>
    Public Sub mLightMove_Ym(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).YPosition -= Val
    End Sub

    ''' <summary>
    ''' 照明を下へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">移動する値</param>
    ''' <remarks></remarks>
    Public Sub mLightMove_Yp(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).YPosition += Val
    End Sub

    ''' <summary>
    ''' 照明を手前へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">移動する値</param>
    ''' <remarks></remarks>
    Public Sub mLightMove_Zm(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).ZPosition -= Val
    End Sub

    ''' <summary>
    ''' 照明を奥へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">移動する値</param>
    ''' <remarks></remarks>
    Public Sub mLightMove_Zp(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).ZPosition += Val
    End Sub

    ''' <summary>
    ''' 照明を逆向きに向かせる    左へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">増加する値</param>
    ''' <remarks></remarks>
    Public Sub mLightDir_Xm(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        ' Adds to one component without renormalising, so repeated calls change the vector's
        ' length as well as its angle.
        dev.Lights(No).XDirection -= Val
    End Sub

    ''' <summary>
    ''' 照明を逆向きに向かせる    右へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">増加する値</param>
    ''' <remarks></remarks>
    Public Sub mLightDir_Xp(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).XDirection += Val
    End Sub

    ''' <summary>
    ''' 照明を逆向きに向かせる    上へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">増加する値</param>
    ''' <remarks></remarks>
    Public Sub mLightDir_Ym(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).YDirection -= Val
    End Sub

    ''' <summary>
    ''' 照明を逆向きに向かせる    下へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">増加する値</param>
    ''' <remarks></remarks>
    Public Sub mLightDir_Yp(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).YDirection += Val
    End Sub

    ''' <summary>
    ''' 照明を逆向きに向かせる    手前へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">増加する値</param>
    ''' <remarks></remarks>
    Public Sub mLightDir_Zm(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).ZDirection -= Val
    End Sub

    ''' <summary>
    ''' 照明を逆向きに向かせる    奥へ移動
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <param name="No">ライト番号</param>
    ''' <param name="Val">増加する値</param>
    ''' <remarks></remarks>
    Public Sub mLightDir_Zp(ByRef dev As Device, ByVal No As Integer, ByVal Val As Single)
        dev.Lights(No).ZDirection += Val
    End Sub
#End Region

End Module
