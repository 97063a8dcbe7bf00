''' <summary>
''' Holds the pixel-shader effects in a module-wide array indexed by the SHADER_NO_* constants, and
''' binds one of them to the device. mShader_init must run first: it builds entries 0 through 6 from
''' resources, each with a name constant and the ps_2_0 profile. The two wave entries share one
''' resource, as do the two mosaic entries, and each pair differs only in the name passed. If any
''' construction throws, mShader_init disposes what was built and leaves shader_CanUse False.
''' mShader_set then does nothing while shader_CanUse is False. Otherwise index 0 unbinds the pixel
''' shader, and any other index passes param to that entry's setConstant before binding its ps, so a
''' number with no built entry throws. mShader_dispose releases every built entry, skipping empty
''' slots such as index SHADER_NO_MAX. It then sets the array to Nothing, which mShader_init
''' recreates on its next run.
''' </summary>
Module mShaderManager

#Region "メンバ"

    Public shader() As cShader = New cShader(SHADER_NO_MAX) {}
    Public shader_CanUse As Boolean = False

#Region "単純な番号"
    Public Const SHADER_NO_NONE As Integer = 0
    Public Const SHADER_NO_WAVE_W As Integer = 1
    Public Const SHADER_NO_WAVE_H As Integer = 2
    Public Const SHADER_NO_MOSAIC As Integer = 3
    Public Const SHADER_NO_MOSAIC2 As Integer = 4
    Public Const SHADER_NO_SPIRAL As Integer = 5
    Public Const SHADER_NO_DISTORT As Integer = 6
    Public Const SHADER_NO_MAX As Integer = 7
#End Region

#Region "名前"
    Public Const SHADER_NONE As String = "none"
    Public Const SHADER_WAVE_W As String = "waveW"
    Public Const SHADER_WAVE_H As String = "waveH"
    Public Const SHADER_MOSAIC As String = "mosaic"
    Public Const SHADER_MOSAIC2 As String = "mosaic2"
    Public Const SHADER_SPIRAL As String = "spiral"
    Public Const SHADER_DISTORT As String = "distort"
#End Region

#End Region

    Public Sub mShader_init(ByRef dev As Microsoft.DirectX.Direct3D.Device)

        Try


            If (shader Is Nothing) Then shader = New cShader(SHADER_NO_MAX) {}

            '_____________________________________________________________________
            '[ 各シェーダーを作成 ]
            '
            ' 波紋エフェクト
            shader(SHADER_NO_NONE) = New cShader(dev, My.Resources.ps_none, SHADER_NONE, "ps_2_0")
            shader(SHADER_NO_WAVE_W) = New cShader(dev, My.Resources.ps_wave, SHADER_WAVE_W, "ps_2_0")
            shader(SHADER_NO_WAVE_H) = New cShader(dev, My.Resources.ps_wave, SHADER_WAVE_H, "ps_2_0")

            ' モザイクエフェクト
            shader(SHADER_NO_MOSAIC) = New cShader(dev, My.Resources.ps_mosaic, SHADER_MOSAIC, "ps_2_0")
            shader(SHADER_NO_MOSAIC2) = New cShader(dev, My.Resources.ps_mosaic, SHADER_MOSAIC2, "ps_2_0")

            ' スパイラルエフェクト
            shader(SHADER_NO_SPIRAL) = New cShader(dev, My.Resources.ps_spiral, SHADER_SPIRAL, "ps_2_0")

            ' 画面歪み
            shader(SHADER_NO_DISTORT) = New cShader(dev, My.Resources.ps_distort, SHADER_DISTORT, "ps_2_0")


            shader_CanUse = True


        Catch ex As Exception
            shader_CanUse = False
            mShader_dispose()
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' シェーダーの変更  ピクセルシェーダー設定
    ''' </summary>
    ''' <param name="dev">デバイス</param>
    ''' <param name="shader_no">shader番号  mShaderManager の SHADER_NONE,,,,を参照</param>
    ''' <param name="param">パラメータ</param>
    ''' <remarks></remarks>
    Public Sub mShader_set(ByRef dev As Microsoft.DirectX.Direct3D.Device, _
                                         ByVal shader_no As Integer, _
                                         ByVal param As Microsoft.DirectX.Vector4)

        ' エフェクトを使わない
        If (shader_CanUse = False) Then Exit Sub


        ' 描画
        If (shader_no = SHADER_NO_NONE) Then
            dev.PixelShader = Nothing
        Else
            shader(shader_no).setConstant(DD.dev, param)
            dev.PixelShader = shader(shader_no).ps
        End If
    End Sub


    Public Sub mShader_dispose()

        '===============================================================

        If (shader IsNot Nothing) Then
            For i As Integer = 0 To shader.Length - 1
                If (shader(i) IsNot Nothing) Then
                    shader(i).dispose()
                End If
            Next
            shader = Nothing
            shader_CanUse = False
        End If

    End Sub
End Module
