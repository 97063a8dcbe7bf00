''' <summary>
''' Draws screen text through one module-wide Direct3D Font. mTXT_Init or mTxt_SetFont must run
''' before DrawText, because MyFont stays Nothing until then. mTxt_SetFont uses the eTxtConfigNo
''' value as an index into txtCofig, so the enum order must match the array order. Each entry
''' carries height 18, width 0 and one of two face names. mTxt_SetFont disposes the previous font
''' before creating the new one, so only one font is alive at a time. Both DrawText overloads pass
''' no sprite and draw at the point's pixel coordinates, and the shorter overload draws in black.
''' </summary>
Module mText

    Private MyFont As Microsoft.DirectX.Direct3D.Font

    Private Const FONT_DEF As String = "ＭＳ ゴシック"           'デフォルトフォント.を参照
    Private Const FONT_MS_GOSIC As String = "ＭＳ ゴシック"      'メイリオは not found
    Private Const FONT_MS_MINTYO As String = "ＭＳ 明朝"
    Private Const FONT_HEIGHT_DEF As Integer = 18
    Private Const FONT_WIDTH_DEF As Integer = 0

#Region "パラメータ"

    ''' <summary>
    ''' フォントのコンフィグ
    ''' </summary>
    ''' <remarks>フォント情報</remarks>
    Public Structure stTxtConfig
        Public Height As Integer
        Public Width As Integer
        Public Font As String

        Public Sub New(ByVal inHeight As Integer, ByVal inWidth As Integer, ByVal inFont As String)
            Height = inHeight
            Width = inWidth
            Font = inFont
        End Sub
    End Structure

    ''' <summary>
    ''' 利用するフォント設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum eTxtConfigNo
        MS_GOSIC = 0
        MS_MINTYO
    End Enum

#End Region


    ''' <summary>
    ''' パラメータの設定一覧
    ''' </summary>
    ''' <remarks></remarks>
    Private txtCofig As stTxtConfig() = New stTxtConfig() { _
        New stTxtConfig(FONT_HEIGHT_DEF, FONT_WIDTH_DEF, FONT_MS_GOSIC), _
        New stTxtConfig(FONT_HEIGHT_DEF, FONT_WIDTH_DEF, FONT_MS_MINTYO) _
    }

    Public Sub mTXT_Init(ByRef dev As Microsoft.DirectX.Direct3D.Device)
        mTxt_SetFont(dev)
    End Sub


    ''' <summary>
    ''' フォントを作成
    ''' </summary>
    ''' <remarks>txtConfigから</remarks>
    Public Sub mTxt_SetFont(ByRef dev As Microsoft.DirectX.Direct3D.Device, _
                                         Optional ByVal ConfigNo As mText.eTxtConfigNo = eTxtConfigNo.MS_GOSIC)


        Dim desc As New Microsoft.DirectX.Direct3D.FontDescription()

        With txtCofig(ConfigNo)
            desc.Height = .Height
            desc.Width = .Width
            desc.FaceName = .Font
        End With

        If MyFont IsNot Nothing Then
            MyFont.Dispose()
        End If
        MyFont = New Microsoft.DirectX.Direct3D.Font(dev, desc)
    End Sub




    'テキスト描画
    Public Sub DrawText(ByVal str As String, ByVal Pos As System.Drawing.Point, ByVal color As Color)
        MyFont.DrawText(Nothing, str, Pos.X, Pos.Y, color)
    End Sub

    'テキスト描画
    Public Sub DrawText(ByVal str As String, ByVal Pos As System.Drawing.Point)
        MyFont.DrawText(Nothing, str, Pos.X, Pos.Y, System.Drawing.Color.Black)
    End Sub


End Module
