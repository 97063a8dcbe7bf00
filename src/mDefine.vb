' Holds the program's shared user-facing message strings and a family of ToStringEX overloads that
' turn points, sizes, vectors, colours, flags and transforms into comma-separated text. The
' messages are plain constants, plus one function that builds a deletion prompt around a name the
' caller passes in. The multi-part overloads join their components with KUGIRI. The D3Trans
' overload reuses the other overloads for its parts, so changing the separator or a component
' overload changes every composite string built from them.
Option Explicit On
Imports Microsoft.DirectX

'<共通定番>-----------------------------------------------

#Region "列挙なし"
''' <summary>
''' Error, confirmation and prompt texts shown to the user; the multi-line ones carry their line
''' break (vbNewLine or CrLf) inside the constant itself.
''' </summary>
Module mMSG

    Public Const MSG_ERROR As String = "エラーが発生しました"
    Public Const MSG_ERROR_WRITE As String = "データ書き込みに失敗しました"

    Public Const MSG_ERROR_IMAGE_OUTPUT As String = "画像出力に失敗しました"
    Public Const MSG_ERROR_IMAGE_OUTPUT_PARAM As String = "画像出力に失敗しました。" & vbNewLine & "画像サイズが大きすぎる可能性があります"

    Public Const MSG_ERROR_ANIME_TYPE As String = "対応していないアニメタイプです"

    Public Const MSG_ERROR_FILE_PARTS As String = "パーツデータが破損しています"
    Public Const MSG_ERROR_FILE_ANIME As String = "アニメデータが破損しています"
    Public Const MSG_ERROR_ANIMEOUT_CREATE As String = "データ作成に失敗しました"

    Public Const MSG_ERROR_FONT_TTF As String = "エラーが発生しました。TrueTypeフォント(.ttf)のみサポートされています"

    Public Const MSG_ERROR_CANNOT_OPEN_FOLDER As String = "フォルダオープンに失敗しました。"

    Public Const MSG_OUT_OF_VRAM As String = "グラフィックメモリが不足しています"
    Public Const MSG_OUT_OF_RAM As String = "メモリが不足しています"
    Public Const MSG_FAILED_LOAD_PICTURE As String = "画像の読み込みに失敗しました"
    Public Const MSG_FAILED_LOAD_DATA As String = "ファイルを読み込むことができませんでした"
    Public Const MSG_FAILED_LOAD_DATA_VER As String = "対応していないデータバージョンです"

    Public Const MSG_FAILED_EFFECT As String = "お使いのパソコンではエフェクト機能を使用できません"
    Public Const MSG_FAILED_COMMNA As String = "ファイル名、テキストに半角カンマを使用することはできません。"
    Public Const MSG_FAILED_COMMNA2 As String = "パーツ名称に半角カンマを使用することはできません。"

    Public Const MSG_ERROR_FORMAT As String = "非対応の画像フォーマットです"

    Public Const MSG_ERROR_FORMAT_3D As String = "非対応の形式です"
    Public Const MSG_INVALID_PARAM As String = "無効なパラメータが入力されました"
    Public Const MSG_FAILED_CREATE_MODEL As String = "3Dモデル作成時にエラーが発生しました"

    Public Const MSG_VERTEX_CHANGE_FAILED As String = "頂点処理をハードウェアモードにできませんでした"
    Public Const MSG_AA_FAILED As String = "アンチエイリアスを有効にできませんでした"

    Public Const MSG_PARTS_IS_NOTHING As String = "パーツがありません"
    Public Const MSG_PAINTSOFT_NOTHING As String = "ペイントソフトが設定されていません。" & ControlChars.CrLf & _
                                                   "「設定 > フォルダ・パス設定」から使用するペイントソフトを設定してください"

    Public Const MSG_ANIME_IS_NOTHING As String = "アニメデータがありません"

    ''' <summary>
    ''' Builds a delete prompt by appending the fixed suffix to val, so the caller's name always
    ''' comes first in the sentence.
    ''' </summary>
    Public Function mMSG_DELETE_ONE(ByVal val As String) As String
        Return val & "を削除します"
    End Function

    Public Const MSG_DELETE_ALL As String = "選択したパーツを全て削除します"
    Public Const MSG_DELETE_ALL_ANIME As String = "選択したデータを全て削除します"
    Public Const MSG_DELETE_MOUSE As String = "選択した軌道データを削除します"
    Public Const MSG_DELETE_MOUSE_ALL As String = "軌道データを全て削除します"
    Public Const MSG_DELETE_MOUSE_DIV2 As String = "軌道データを半分にします"
    Public Const MSG_DELETE_MOUSE_MUL2 As String = "軌道データを2倍にします"

    Public Const MSG_Q_SAVE As String = "変更を保存しますか？"
    Public Const MSG_Q_SAVE_ANIME As String = "アニメーションデータを適用しますか？"
    Public Const MSG_Q_NEW_PARTS As String = "現在のパーツを全て破棄し、新しく作成しますか？"
    Public Const MSG_Q_NEW_ANIME As String = "現在のイベントを全て破棄し、新しく作成しますか？"

End Module

#End Region

#Region "VAL to String 共通関数"
Module mToString
    ''' <summary>
    ''' Separator between the components of every multi-part ToStringEX result; a component whose
    ''' own text contained a comma could not be told apart from two fields.
    ''' </summary>
    Public Const KUGIRI As String = ","

    '自由配置
    Public Function ToStringEX(ByVal val As Point) As String
        ' Example: Point(3, -2) gives "3,-2"; X always comes before Y, and the other pair
        ' overloads follow the same order.
        Return CStr(val.X) & KUGIRI & CStr(val.Y)
    End Function
    Public Function ToStringEX(ByVal val As PointF) As String
        Return CStr(val.X) & KUGIRI & CStr(val.Y)
    End Function
    Public Function ToStringEX(ByVal val As Size) As String
        Return CStr(val.Width) & KUGIRI & CStr(val.Height)
    End Function
    Public Function ToStringEX(ByVal val As SizeF) As String
        Return CStr(val.Width) & KUGIRI & CStr(val.Height)
    End Function
    Public Function ToStringEX(ByVal val As stDiv) As String
        Return CStr(val.X) & KUGIRI & CStr(val.Y)
    End Function
    Public Function ToStringEX(ByVal val As Boolean) As String
        ' Flags are written as "1" or "0" rather than as True/False text.
        If val = True Then Return "1" Else Return "0"
    End Function
    Public Function ToStringEX(ByVal val As Vector2) As String
        Return CStr(val.X) & KUGIRI & CStr(val.Y)
    End Function
    Public Function ToStringEX(ByVal val As Vector3) As String
        Return CStr(val.X) & KUGIRI & CStr(val.Y) & KUGIRI & CStr(val.Z)
    End Function
    Public Function ToStringEX(ByVal val As Vector4) As String
        Return CStr(val.X) & KUGIRI & CStr(val.Y) & KUGIRI & CStr(val.Z) & KUGIRI & CStr(val.W)
    End Function
    Public Function ToStringEX(ByVal val As Color) As String
        ' A colour becomes one signed integer of its packed ARGB value, so alpha is kept in the
        ' same single field; for example, Color.Red gives "-65536".
        Return CStr(val.ToArgb) & ""
    End Function
    Public Function ToStringEX(ByVal Trans As D3Trans) As String
        ' Pos, then Angle, then Scale, each expanded by its own ToStringEX overload and separated
        ' by KUGIRI, so the field count is the sum of the three parts' counts.
        Return ToStringEX(Trans.Pos) & KUGIRI & _
               ToStringEX(Trans.Angle) & KUGIRI & _
               ToStringEX(Trans.Scale)
    End Function

End Module
#End Region
'</共通定番>-----------------------------------------------
