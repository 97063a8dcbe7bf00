''' <summary>
''' Builds a configurable text export of the animation. It has an optional header block, one row per
''' part taken from _data.data, and, for each exported frame, a block of rows taken from
''' frmAnime_m.data_ani_draw. The fields and their order come from three public ArrayLists of ePARAM
''' numbers; the default presets or the load_PosOut_*_ID routines fill them, and the
''' save_PosOut_*_ID routines turn them back into comma lists. animeOut_save works out the frame
''' count, calls animeOut_save_create, which steps frmAnime_m frame by frame and joins the section
''' writers' output, then writes the text in the chosen encoding. The lists must exist before
''' loading, and link_AnimeOut must be set before label rows are written; separator, decimal places
''' and origin are shared module state.
''' </summary>
Module frmAnimeOut_m
    ''' <summary>
    ''' Lookup passed to name_out when animeOut_Name_Out is set. Nothing in this module assigns it,
    ''' so it must be filled before such an export, for example from getPosOut_Link, or the label
    ''' lookup runs on a null reference.
    ''' </summary>
    Public link_AnimeOut As cLink

    ''' <summary>
    ''' Display labels registered against the header IDs in getPosOut_Link; name_out writes them as
    ''' a section's label row.
    ''' </summary>
    Private Const HEADER_FRAME_MAX_STR As String = "最大フレーム数"
    Private Const HEADER_FILENAME_STR As String = "データファイル名"
    Private Const HEADER_WIDTH_STR As String = "横解像度"
    Private Const HEADER_HEIGHT_STR As String = "縦解像度"
    Private Const HEADER_ANIME_WAIT_STR As String = "アニメウェイト"
    Private Const HEADER_ANIME_END_STR As String = "終了時のアクション"
    Private Const HEADER_ANIME_PARTS_NUM_STR As String = "パーツの数"

    ''' <summary>
    ''' Labels for the parts IDs, paired with them in getPosOut_Link.
    ''' </summary>
    Private Const PARTS_NAME_STR As String = "パーツ名称"
    Private Const PARTS_FOLDER_FILENAME_STR As String = "フォルダ＋ソース"
    Private Const PARTS_FILENAME_NOPATH_STR As String = "ソースファイル名"
    Private Const PARTS_NO_STR As String = "パーツNo"
    Private Const PARTS_TYPE_STR As String = "パーツタイプ"
    Private Const PARTS_POS_X_STR As String = "位置X"
    Private Const PARTS_POS_Y_STR As String = "位置Y"
    Private Const PARTS_POS_Z_STR As String = "位置Z"
    Private Const PARTS_ANG_X_STR As String = "角度X"
    Private Const PARTS_ANG_Y_STR As String = "角度Y"
    Private Const PARTS_ANG_Z_STR As String = "角度Z"
    Private Const PARTS_SCALE_X_STR As String = "スケールX"
    Private Const PARTS_SCALE_Y_STR As String = "スケールY"
    Private Const PARTS_SCALE_Z_STR As String = "スケールZ"
    Private Const PARTS_ALPHA_STR As String = "不透明度"
    Private Const PARTS_COLOR_R_STR As String = "カラー加算R"
    Private Const PARTS_COLOR_G_STR As String = "カラー加算G"
    Private Const PARTS_COLOR_B_STR As String = "カラー加算B"
    Private Const PARTS_DRAW_COLOR_R_STR As String = "描画カラーR"
    Private Const PARTS_DRAW_COLOR_G_STR As String = "描画カラーG"
    Private Const PARTS_DRAW_COLOR_B_STR As String = "描画カラーB"
    Private Const PARTS_TRANSPARENT_R_STR As String = "透過色R"
    Private Const PARTS_TRANSPARENT_G_STR As String = "透過色G"
    Private Const PARTS_TRANSPARENT_B_STR As String = "透過色B"
    Private Const PARTS_FRAME_STR As String = "現在のフレーム数"
    Private Const PARTS_VISIBLE_STR As String = "表示"
    Private Const PARTS_DRAW_POS_STR As String = "表示位置"
    Private Const PARTS_FILTER_STR As String = "フィルタ"
    Private Const PARTS_REVERSE_STR As String = "反転"
    Private Const PARTS_SPECIAL_STR As String = "描画"
    Private Const PARTS_WIDTH_STR As String = "横サイズ（ドット）"
    Private Const PARTS_HEIGHT_STR As String = "縦サイズ（ドット）"
    Private Const PARTS_DIV_W_STR As String = "分割数（横）"
    Private Const PARTS_DIV_H_STR As String = "分割数（縦）"
    Private Const PARTS_DIV_NO_STR As String = "分割パターンNo"
    Private Const PARTS_MEMO As String = "メモ"
    Private Const PARTS_SOURCE_STR As String = "ソース"

    ''' <summary>
    ''' Labels for the data IDs. Most repeat the parts texts; the camera and frame-number labels
    ''' exist only in this group, matching fields that only get_animeOut_save_data writes.
    ''' </summary>
    Private Const DATA_NAME_STR As String = "パーツ名称"
    Private Const DATA_POS_X_STR As String = "位置X"
    Private Const DATA_POS_Y_STR As String = "位置Y"
    Private Const DATA_POS_Z_STR As String = "位置Z"
    Private Const DATA_ANG_X_STR As String = "角度X"
    Private Const DATA_ANG_Y_STR As String = "角度Y"
    Private Const DATA_ANG_Z_STR As String = "角度Z"
    Private Const DATA_SCALE_X_STR As String = "スケールX"
    Private Const DATA_SCALE_Y_STR As String = "スケールY"
    Private Const DATA_SCALE_Z_STR As String = "スケールZ"
    Private Const DATA_ALPHA_STR As String = "不透明度"
    Private Const DATA_COLOR_R_STR As String = "カラーR"
    Private Const DATA_COLOR_G_STR As String = "カラーG"
    Private Const DATA_COLOR_B_STR As String = "カラーB"
    Private Const DATA_DRAW_COLOR_R_STR As String = "描画カラーR"
    Private Const DATA_DRAW_COLOR_G_STR As String = "描画カラーG"
    Private Const DATA_DRAW_COLOR_B_STR As String = "描画カラーB"
    Private Const DATA_TRANSPARENT_R_STR As String = "透過色R"
    Private Const DATA_TRANSPARENT_G_STR As String = "透過色G"
    Private Const DATA_TRANSPARENT_B_STR As String = "透過色B"
    Private Const DATA_CAMERA_R_STR As String = "カメラ距離"
    Private Const DATA_CAMERA_ANGLE_X_STR As String = "カメラ角度X"
    Private Const DATA_CAMERA_ANGLE_Y_STR As String = "カメラ角度Y"
    Private Const DATA_CAMERA_ANGLE_Z_STR As String = "カメラ角度Z"
    Private Const DATA_FRAME_STR As String = "現在のフレーム数"
    Private Const DATA_VISIBLE_STR As String = "表示"
    Private Const DATA_WIDTH_STR As String = "横サイズ（ドット）"
    Private Const DATA_HEIGHT_STR As String = "縦サイズ（ドット）"
    Private Const DATA_TYPE_STR As String = "パーツタイプ"
    Private Const DATA_DRAW_POS_STR As String = "表示位置"
    Private Const DATA_FILTER_STR As String = "フィルタ"
    Private Const DATA_REVERSE_STR As String = "反転"
    Private Const DATA_SPECIAL_STR As String = "描画"
    Private Const DATA_FILENAME_STR As String = "フォルダ＋ソース"
    Private Const DATA_FILENAME_NOPATH_STR As String = "ソースファイル名"
    Private Const DATA_NO_STR As String = "パーツNo"
    Private Const DATA_DIV_W_STR As String = "分割数（横）"
    Private Const DATA_DIV_H_STR As String = "分割数（縦）"
    Private Const DATA_DIV_NO_STR As String = "分割パターンNo"
    Private Const DATA_FRAME_NO_STR As String = "フレーム数"
    Private Const DATA_MEMO As String = "メモ"
    Private Const DATA_SOURCE_STR As String = "ソース"

    ''' <summary>
    ''' Values compared with animeOut_Origin in getOriginX and getOriginY: 0 keeps coordinates as
    ''' stored, and 1 shifts them so the screen centre becomes 0,0.
    ''' </summary>
    Private Const ORIGON_LU As Integer = 0
    Private Const ORIGON_C As Integer = 1

    ' カスタム出力パラメータ
    ''' <summary>カスタム出力用セクション：ヘッダー</summary>
    Private Const ANIMEOUT_HEADER_STR As String = "[HEADER]"
    ''' <summary>カスタム出力用セクション：パーツ</summary>
    Private Const ANIMEOUT_PARTS_STR As String = "[PARTS]"
    ''' <summary>カスタム出力用セクション：データ</summary>
    Private Const ANIMEOUT_DATA_STR As String = "[DATA]"

    ''' <summary>
    ''' Goes between fields within a parts or data row, and between header fields only when
    ''' animeOut_OneLine is set. Label rows from name_out and the saved ID strings always use a
    ''' plain comma, whatever this holds.
    ''' </summary>
    Public animeOut_Kugiri As String = ","

    ''' <summary>カスタム出力：ヘッダー項目のID</summary>
    Public animeOut_Header_Ids As System.Collections.ArrayList
    ''' <summary>カスタム出力：パーツの項目のID</summary>
    Public animeOut_Parts_Ids As System.Collections.ArrayList
    ''' <summary>カスタム出力：データの項目のID</summary>
    Public animeOut_Data_Ids As System.Collections.ArrayList

    ''' <summary>
    ''' Complete ID catalogues filled by animeOut_init from getPosOut_*_ALL. The export code in this
    ''' module reads only the selected *_Ids lists, not these.
    ''' </summary>
    Public animeOut_Header_all_Ids As System.Collections.ArrayList
    Public animeOut_Parts_all_Ids As System.Collections.ArrayList
    Public animeOut_Data_all_Ids As System.Collections.ArrayList

    ''' <summary>カスタム出力：1行にまとめる</summary>
    Public animeOut_OneLine As Boolean

    ''' <summary>カスタム出力：セクションを表記する</summary>
    Public animeOut_Section As Boolean

    ''' <summary>
    ''' When set, each exported frame's data block is preceded by a line "[n]", where n is the frame
    ''' number being written.
    ''' </summary>
    Public animeOut_Frame As Boolean

    ''' <summary>
    ''' Each flag keeps or drops a whole section in animeOut_save_create, including its marker,
    ''' label row and values.
    ''' </summary>
    Public animeOut_Header_Out As Boolean
    Public animeOut_Parts_Out As Boolean
    Public animeOut_Data_Out As Boolean

    ''' <summary>
    ''' When set, each included section gets a row of labels taken from link_AnimeOut ahead of its
    ''' values.
    ''' </summary>
    Public animeOut_Name_Out As Boolean

    ''' <summary>
    ''' Digit count used by checkDecimal for positions, angles, scales, sizes and camera values.
    ''' Alpha and colour channels are written without it.
    ''' </summary>
    Public animeOut_DecimalPlace As Integer

    ''' <summary>
    ''' animeOut_save writes with Encoding.Default when this is 0 and with Encoding.Unicode (UTF-16)
    ''' for any other value.
    ''' </summary>
    Public animeOut_Encode As Integer
    ''' <summary>
    ''' Compared with ORIGON_LU and ORIGON_C; any other value acts like ORIGON_LU, because both
    ''' origin helpers start from 0.
    ''' </summary>
    Public animeOut_Origin As Integer

    ''' <summary>
    ''' Field IDs grouped by hundreds: 0 to 6 header, 100 to 139 parts, 200 to 240 data.
    ''' save_PosOut_*_ID writes these numbers and load_PosOut_*_ID parses them back, so changing an
    ''' existing value changes the meaning of every list saved earlier.
    ''' </summary>
    Public Enum ePARAM As Integer
        HEADER_FRAME_MAX = 0
        HEADER_FILENAME = 1
        HEADER_ANIME_PARTS_NUM = 2

        HEADER_WIDTH = 3    '2007.8.25
        HEADER_HEIGHT = 4   '2007.8.25

        HEADER_ANIME_WAIT = 5
        HEADER_ANIME_END = 6

        PARTS_FOLDER_FILENAME = 100
        PARTS_NAME = 101
        PARTS_FILENAME_NOPATH = 102
        PARTS_NO = 103
        PARTS_TYPE = 104
        PARTS_POS_X = 105
        PARTS_POS_Y = 106
        PARTS_POS_Z = 107
        PARTS_ANG_X = 108
        PARTS_ANG_Y = 109
        PARTS_ANG_Z = 110
        PARTS_SCALE_X = 111
        PARTS_SCALE_Y = 112
        PARTS_SCALE_Z = 113
        PARTS_ALPHA = 114
        PARTS_COLOR_R = 115
        PARTS_COLOR_G = 116
        PARTS_COLOR_B = 117
        PARTS_DRAW_COLOR_R = 118    '2007.9.2
        PARTS_DRAW_COLOR_G = 119    '2007.9.2
        PARTS_DRAW_COLOR_B = 120    '2007.9.2
        PARTS_TRANSPARENT_R = 121
        PARTS_TRANSPARENT_G = 122
        PARTS_TRANSPARENT_B = 123
        PARTS_CAMERA_R_ID = 124         '2007.12.25
        PARTS_CAMERA_ANGLE_X_ID = 125   '2008.1.5
        PARTS_CAMERA_ANGLE_Y_ID = 126   '2008.1.5
        PARTS_CAMERA_ANGLE_Z_ID = 127   '2008.1.5
        PARTS_WIDTH = 128   '2007.8.25
        PARTS_HEIHT = 129   '2007.8.25
        PARTS_DIV_W = 130
        PARTS_DIV_H = 131
        PARTS_DIV_NO = 132
        PARTS_DRAW_POS = 133
        PARTS_FILTER = 134
        PARTS_REVERSE = 135
        PARTS_SPECIAL = 136
        PARTS_VISIBLE = 137
        PARTS_MEMO = 138
        PARTS_SOURCE = 139

        DATA_FILENAME = 200
        DATA_NAME = 201
        DATA_FILENAME_NOPATH = 202
        DATA_NO = 203
        DATA_TYPE = 204
        DATA_POS_X = 205
        DATA_POS_Y = 206
        DATA_POS_Z = 207
        DATA_ANG_X = 208
        DATA_ANG_Y = 209
        DATA_ANG_Z = 210
        DATA_SCALE_X = 211
        DATA_SCALE_Y = 212
        DATA_SCALE_Z = 213
        DATA_ALPHA = 214
        DATA_COLOR_R = 215
        DATA_COLOR_G = 216
        DATA_COLOR_B = 217
        DATA_DRAW_COLOR_R = 218    '2007.9.2
        DATA_DRAW_COLOR_G = 219    '2007.9.2
        DATA_DRAW_COLOR_B = 220    '2007.9.2
        DATA_TRANSPARENT_R = 221
        DATA_TRANSPARENT_G = 222
        DATA_TRANSPARENT_B = 223
        DATA_CAMERA_R_ID = 224     '2007.12.25
        DATA_CAMERA_ANGLE_X_ID = 225   '2008.1.5
        DATA_CAMERA_ANGLE_Y_ID = 226   '2008.1.5
        DATA_CAMERA_ANGLE_Z_ID = 227   '2008.1.5
        DATA_WIDTH = 228   '2007.8.25
        DATA_HEIHT = 229   '2007.8.25
        DATA_DIV_W = 230
        DATA_DIV_H = 231
        DATA_DIV_NO = 232
        DATA_FRAME_NO = 233
        DATA_DRAW_POS = 234
        DATA_FILTER = 235
        DATA_REVERSE = 236
        DATA_SPECIAL = 237
        DATA_VISIBLE = 238
        DATA_MEMO = 239
        DATA_SOURCE = 240
    End Enum

    ''' <summary>
    ''' Replaces all six lists with new ones, which drops any current selection, then fills the
    ''' *_all_Ids catalogues. It has to run before any load_PosOut_*_ID call, because those call
    ''' Clear on the selection lists without checking for Nothing.
    ''' </summary>
    Public Sub animeOut_init()
        animeOut_Header_Ids = New System.Collections.ArrayList
        animeOut_Parts_Ids = New System.Collections.ArrayList
        animeOut_Data_Ids = New System.Collections.ArrayList
        animeOut_Header_all_Ids = New System.Collections.ArrayList
        animeOut_Parts_all_Ids = New System.Collections.ArrayList
        animeOut_Data_all_Ids = New System.Collections.ArrayList

        animeOut_Header_all_Ids.AddRange(getPosOut_Header_ALL())
        animeOut_Parts_all_Ids.AddRange(getPosOut_Parts_ALL())
        animeOut_Data_all_Ids.AddRange(getPosOut_Data_ALL())
    End Sub

    ''' <summary>
    ''' Builds a new lookup from field ID to label for name_out. It covers the header, parts and
    ''' data IDs, including the data-only camera and frame-number IDs; the PARTS_CAMERA_* IDs get no
    ''' entry.
    ''' </summary>
    Public Function getPosOut_Link() As cLink
        Dim ret As cLink

        ret = New cLink

        ret.add(ePARAM.HEADER_FRAME_MAX, HEADER_FRAME_MAX_STR, -1)
        ret.add(ePARAM.HEADER_FILENAME, HEADER_FILENAME_STR, -1)
        ret.add(ePARAM.HEADER_ANIME_PARTS_NUM, HEADER_ANIME_PARTS_NUM_STR, -1)
        ret.add(ePARAM.HEADER_WIDTH, HEADER_WIDTH_STR, -1)
        ret.add(ePARAM.HEADER_HEIGHT, HEADER_HEIGHT_STR, -1)
        ret.add(ePARAM.HEADER_ANIME_WAIT, HEADER_ANIME_WAIT_STR, -1)
        ret.add(ePARAM.HEADER_ANIME_END, HEADER_ANIME_END_STR, -1)

        ret.add(ePARAM.PARTS_NAME, PARTS_NAME_STR, -1)
        ret.add(ePARAM.PARTS_FOLDER_FILENAME, PARTS_FOLDER_FILENAME_STR, -1)
        ret.add(ePARAM.PARTS_SOURCE, PARTS_SOURCE_STR, -1)
        ret.add(ePARAM.PARTS_FILENAME_NOPATH, PARTS_FILENAME_NOPATH_STR, -1)
        ret.add(ePARAM.PARTS_NO, PARTS_NO_STR, -1)
        ret.add(ePARAM.PARTS_TYPE, PARTS_TYPE_STR, -1)
        ret.add(ePARAM.PARTS_POS_X, PARTS_POS_X_STR, -1)
        ret.add(ePARAM.PARTS_POS_Y, PARTS_POS_Y_STR, -1)
        ret.add(ePARAM.PARTS_POS_Z, PARTS_POS_Z_STR, -1)
        ret.add(ePARAM.PARTS_ANG_X, PARTS_ANG_X_STR, -1)
        ret.add(ePARAM.PARTS_ANG_Y, PARTS_ANG_Y_STR, -1)
        ret.add(ePARAM.PARTS_ANG_Z, PARTS_ANG_Z_STR, -1)
        ret.add(ePARAM.PARTS_SCALE_X, PARTS_SCALE_X_STR, -1)
        ret.add(ePARAM.PARTS_SCALE_Y, PARTS_SCALE_Y_STR, -1)
        ret.add(ePARAM.PARTS_SCALE_Z, PARTS_SCALE_Z_STR, -1)
        ret.add(ePARAM.PARTS_ALPHA, PARTS_ALPHA_STR, -1)
        ret.add(ePARAM.PARTS_COLOR_R, PARTS_COLOR_R_STR, -1)
        ret.add(ePARAM.PARTS_COLOR_G, PARTS_COLOR_G_STR, -1)
        ret.add(ePARAM.PARTS_COLOR_B, PARTS_COLOR_B_STR, -1)
        ret.add(ePARAM.PARTS_DRAW_COLOR_R, PARTS_DRAW_COLOR_R_STR, -1)      '2007.9.2
        ret.add(ePARAM.PARTS_DRAW_COLOR_G, PARTS_DRAW_COLOR_G_STR, -1)      '2007.9.2
        ret.add(ePARAM.PARTS_DRAW_COLOR_B, PARTS_DRAW_COLOR_B_STR, -1)      '2007.9.2
        ret.add(ePARAM.PARTS_TRANSPARENT_R, PARTS_TRANSPARENT_R_STR, -1)
        ret.add(ePARAM.PARTS_TRANSPARENT_G, PARTS_TRANSPARENT_G_STR, -1)
        ret.add(ePARAM.PARTS_TRANSPARENT_B, PARTS_TRANSPARENT_B_STR, -1)
        ret.add(ePARAM.PARTS_VISIBLE, PARTS_VISIBLE_STR, -1)
        ret.add(ePARAM.PARTS_DRAW_POS, PARTS_DRAW_POS_STR, -1)
        ret.add(ePARAM.PARTS_FILTER, PARTS_FILTER_STR, -1)
        ret.add(ePARAM.PARTS_REVERSE, PARTS_REVERSE_STR, -1)
        ret.add(ePARAM.PARTS_SPECIAL, PARTS_SPECIAL_STR, -1)
        ret.add(ePARAM.PARTS_WIDTH, PARTS_WIDTH_STR, -1)      '2007.8.25
        ret.add(ePARAM.PARTS_HEIHT, PARTS_HEIGHT_STR, -1)      '2007.8.25
        ret.add(ePARAM.PARTS_DIV_W, PARTS_DIV_W_STR, -1)
        ret.add(ePARAM.PARTS_DIV_H, PARTS_DIV_H_STR, -1)
        ret.add(ePARAM.PARTS_DIV_NO, PARTS_DIV_NO_STR, -1)
        ret.add(ePARAM.PARTS_SCALE_X, PARTS_SCALE_X_STR, -1)
        ret.add(ePARAM.PARTS_SCALE_Y, PARTS_SCALE_Y_STR, -1)
        ret.add(ePARAM.PARTS_SCALE_Z, PARTS_SCALE_Z_STR, -1)
        ret.add(ePARAM.PARTS_MEMO, PARTS_MEMO, -1)

        ret.add(ePARAM.DATA_NAME, DATA_NAME_STR, -1)
        ret.add(ePARAM.DATA_FILENAME, DATA_FILENAME_STR, -1)
        ret.add(ePARAM.DATA_SOURCE, DATA_SOURCE_STR, -1)
        ret.add(ePARAM.DATA_FILENAME_NOPATH, DATA_FILENAME_NOPATH_STR, -1)
        ret.add(ePARAM.DATA_NO, DATA_NO_STR, -1)
        ret.add(ePARAM.DATA_TYPE, DATA_TYPE_STR, -1)
        ret.add(ePARAM.DATA_POS_X, DATA_POS_X_STR, -1)
        ret.add(ePARAM.DATA_POS_Y, DATA_POS_Y_STR, -1)
        ret.add(ePARAM.DATA_POS_Z, DATA_POS_Z_STR, -1)
        ret.add(ePARAM.DATA_ANG_X, DATA_ANG_X_STR, -1)
        ret.add(ePARAM.DATA_ANG_Y, DATA_ANG_Y_STR, -1)
        ret.add(ePARAM.DATA_ANG_Z, DATA_ANG_Z_STR, -1)
        ret.add(ePARAM.DATA_SCALE_X, DATA_SCALE_X_STR, -1)
        ret.add(ePARAM.DATA_SCALE_Y, DATA_SCALE_Y_STR, -1)
        ret.add(ePARAM.DATA_SCALE_Z, DATA_SCALE_Z_STR, -1)
        ret.add(ePARAM.DATA_ALPHA, DATA_ALPHA_STR, -1)
        ret.add(ePARAM.DATA_COLOR_R, DATA_COLOR_R_STR, -1)
        ret.add(ePARAM.DATA_COLOR_G, DATA_COLOR_G_STR, -1)
        ret.add(ePARAM.DATA_COLOR_B, DATA_COLOR_B_STR, -1)
        ret.add(ePARAM.DATA_DRAW_COLOR_R, DATA_DRAW_COLOR_R_STR, -1)       '2007.9.2
        ret.add(ePARAM.DATA_DRAW_COLOR_G, DATA_DRAW_COLOR_G_STR, -1)       '2007.9.2
        ret.add(ePARAM.DATA_DRAW_COLOR_B, DATA_DRAW_COLOR_B_STR, -1)       '2007.9.2
        ret.add(ePARAM.DATA_TRANSPARENT_R, DATA_TRANSPARENT_R_STR, -1)
        ret.add(ePARAM.DATA_TRANSPARENT_G, DATA_TRANSPARENT_G_STR, -1)
        ret.add(ePARAM.DATA_TRANSPARENT_B, DATA_TRANSPARENT_B_STR, -1)
        ret.add(ePARAM.DATA_CAMERA_R_ID, DATA_CAMERA_R_STR, -1)      '2007.12.25
        ret.add(ePARAM.DATA_CAMERA_ANGLE_X_ID, DATA_CAMERA_ANGLE_X_STR, -1)  '2008.1.5
        ret.add(ePARAM.DATA_CAMERA_ANGLE_Y_ID, DATA_CAMERA_ANGLE_Y_STR, -1)  '2008.1.5
        ret.add(ePARAM.DATA_CAMERA_ANGLE_Z_ID, DATA_CAMERA_ANGLE_Z_STR, -1)  '2008.1.5
        ret.add(ePARAM.DATA_VISIBLE, DATA_VISIBLE_STR, -1)
        ret.add(ePARAM.DATA_DRAW_POS, DATA_DRAW_POS_STR, -1)
        ret.add(ePARAM.DATA_FILTER, DATA_FILTER_STR, -1)
        ret.add(ePARAM.DATA_REVERSE, DATA_REVERSE_STR, -1)
        ret.add(ePARAM.DATA_SPECIAL, DATA_SPECIAL_STR, -1)
        ret.add(ePARAM.DATA_WIDTH, DATA_WIDTH_STR, -1)      '2007.8.25
        ret.add(ePARAM.DATA_HEIHT, DATA_HEIGHT_STR, -1)      '2007.8.25
        ret.add(ePARAM.DATA_DIV_W, DATA_DIV_W_STR, -1)
        ret.add(ePARAM.DATA_DIV_H, DATA_DIV_H_STR, -1)
        ret.add(ePARAM.DATA_DIV_NO, DATA_DIV_NO_STR, -1)
        ret.add(ePARAM.DATA_FRAME_NO, DATA_FRAME_NO_STR, -1)
        ret.add(ePARAM.DATA_MEMO, DATA_MEMO, -1)

        getPosOut_Link = ret
    End Function

    ''' <summary>
    ''' Resets the selection through animeOut_init to a 2D preset. The header gets frame count and
    ''' part count, each part row gets its index and folder path, and each data row gets index, X,
    ''' Y, one angle and the bitmap width and height. The parts and data loaders fall back to this
    ''' preset.
    ''' </summary>
    Public Sub setPosOut_Default_2D_header()
        animeOut_init()

        ' Header
        animeOut_Header_Ids.Add(ePARAM.HEADER_FRAME_MAX)
        animeOut_Header_Ids.Add(ePARAM.HEADER_ANIME_PARTS_NUM)

        ' Part
        animeOut_Parts_Ids.Add(ePARAM.PARTS_NO)
        animeOut_Parts_Ids.Add(ePARAM.PARTS_FOLDER_FILENAME)

        ' Data
        animeOut_Data_Ids.Add(ePARAM.DATA_NO)
        animeOut_Data_Ids.Add(ePARAM.DATA_POS_X)
        animeOut_Data_Ids.Add(ePARAM.DATA_POS_Y)
        animeOut_Data_Ids.Add(ePARAM.DATA_ANG_X)
        animeOut_Data_Ids.Add(ePARAM.DATA_WIDTH)
        animeOut_Data_Ids.Add(ePARAM.DATA_HEIHT)
    End Sub

    ''' <summary>
    ''' Same reset with the same header and parts choices as the 2D preset, but data rows carry the
    ''' full 3D position, all three angles and all three scales in place of the bitmap size.
    ''' </summary>
    Public Sub setPosOut_Default_3D_header()
        animeOut_init()

        ' Header
        animeOut_Header_Ids.Add(ePARAM.HEADER_FRAME_MAX)
        animeOut_Header_Ids.Add(ePARAM.HEADER_ANIME_PARTS_NUM)

        ' Part
        animeOut_Parts_Ids.Add(ePARAM.PARTS_NO)
        animeOut_Parts_Ids.Add(ePARAM.PARTS_FOLDER_FILENAME)

        ' Data
        animeOut_Data_Ids.Add(ePARAM.DATA_NO)
        animeOut_Data_Ids.Add(ePARAM.DATA_POS_X)
        animeOut_Data_Ids.Add(ePARAM.DATA_POS_Y)
        animeOut_Data_Ids.Add(ePARAM.DATA_POS_Z)
        animeOut_Data_Ids.Add(ePARAM.DATA_ANG_X)
        animeOut_Data_Ids.Add(ePARAM.DATA_ANG_Y)
        animeOut_Data_Ids.Add(ePARAM.DATA_ANG_Z)
        animeOut_Data_Ids.Add(ePARAM.DATA_SCALE_X)
        animeOut_Data_Ids.Add(ePARAM.DATA_SCALE_Y)
        animeOut_Data_Ids.Add(ePARAM.DATA_SCALE_Z)
    End Sub

    ''' <summary>
    ''' Fixed list of every header ID, which animeOut_init copies into animeOut_Header_all_Ids; the
    ''' enum values widen to Integer in the array literal.
    ''' </summary>
    Public Function getPosOut_Header_ALL() As Integer()
        Return {ePARAM.HEADER_FRAME_MAX, _
        ePARAM.HEADER_FILENAME, _
        ePARAM.HEADER_ANIME_PARTS_NUM, _
        ePARAM.HEADER_WIDTH, _
        ePARAM.HEADER_HEIGHT, _
        ePARAM.HEADER_ANIME_WAIT, _
        ePARAM.HEADER_ANIME_END}
    End Function

    ''' <summary>
    ''' Every parts ID that has a Case in animeOut_save_parts, in the order animeOut_init stores
    ''' them; the PARTS_CAMERA_* IDs are not among them.
    ''' </summary>
    Public Function getPosOut_Parts_ALL() As Integer()
        Return {ePARAM.PARTS_NAME, _
        ePARAM.PARTS_FOLDER_FILENAME, _
        ePARAM.PARTS_SOURCE, _
        ePARAM.PARTS_FILENAME_NOPATH, _
        ePARAM.PARTS_NO, _
        ePARAM.PARTS_TYPE, _
        ePARAM.PARTS_POS_X, _
        ePARAM.PARTS_POS_Y, _
        ePARAM.PARTS_POS_Z, _
        ePARAM.PARTS_ANG_X, _
        ePARAM.PARTS_ANG_Y, _
        ePARAM.PARTS_ANG_Z, _
        ePARAM.PARTS_SCALE_X, _
        ePARAM.PARTS_SCALE_Y, _
        ePARAM.PARTS_SCALE_Z, _
        ePARAM.PARTS_ALPHA, _
        ePARAM.PARTS_COLOR_R, _
        ePARAM.PARTS_COLOR_G, _
        ePARAM.PARTS_COLOR_B, _
        ePARAM.PARTS_DRAW_COLOR_R, _
        ePARAM.PARTS_DRAW_COLOR_G, _
        ePARAM.PARTS_DRAW_COLOR_B, _
        ePARAM.PARTS_TRANSPARENT_R, _
        ePARAM.PARTS_TRANSPARENT_G, _
        ePARAM.PARTS_TRANSPARENT_B, _
        ePARAM.PARTS_DIV_W, _
        ePARAM.PARTS_DIV_H, _
        ePARAM.PARTS_DIV_NO, _
        ePARAM.PARTS_DRAW_POS, _
        ePARAM.PARTS_FILTER, _
        ePARAM.PARTS_REVERSE, _
        ePARAM.PARTS_SPECIAL, _
        ePARAM.PARTS_VISIBLE, _
        ePARAM.PARTS_WIDTH, _
        ePARAM.PARTS_HEIHT, _
        ePARAM.PARTS_MEMO}
    End Function

    ''' <summary>
    ''' Data catalogue for animeOut_Data_all_Ids. The four DATA_CAMERA_* IDs that
    ''' get_animeOut_save_data can write do not appear in it.
    ''' </summary>
    Public Function getPosOut_Data_ALL() As Integer()
        Return {ePARAM.DATA_NAME, _
        ePARAM.DATA_FILENAME, _
        ePARAM.DATA_SOURCE, _
        ePARAM.DATA_FILENAME_NOPATH, _
        ePARAM.DATA_NO, _
        ePARAM.DATA_TYPE, _
        ePARAM.DATA_POS_X, _
        ePARAM.DATA_POS_Y, _
        ePARAM.DATA_POS_Z, _
        ePARAM.DATA_ANG_X, _
        ePARAM.DATA_ANG_Y, _
        ePARAM.DATA_ANG_Z, _
        ePARAM.DATA_SCALE_X, _
        ePARAM.DATA_SCALE_Y, _
        ePARAM.DATA_SCALE_Z, _
        ePARAM.DATA_ALPHA, _
        ePARAM.DATA_COLOR_R, _
        ePARAM.DATA_COLOR_G, _
        ePARAM.DATA_COLOR_B, _
        ePARAM.DATA_DRAW_COLOR_R, _
        ePARAM.DATA_DRAW_COLOR_G, _
        ePARAM.DATA_DRAW_COLOR_B, _
        ePARAM.DATA_TRANSPARENT_R, _
        ePARAM.DATA_TRANSPARENT_G, _
        ePARAM.DATA_TRANSPARENT_B, _
        ePARAM.DATA_DIV_W, _
        ePARAM.DATA_DIV_H, _
        ePARAM.DATA_DIV_NO, _
        ePARAM.DATA_DRAW_POS, _
        ePARAM.DATA_FILTER, _
        ePARAM.DATA_REVERSE, _
        ePARAM.DATA_SPECIAL, _
        ePARAM.DATA_VISIBLE, _
        ePARAM.DATA_WIDTH, _
        ePARAM.DATA_HEIHT, _
        ePARAM.DATA_FRAME_NO, _
        ePARAM.DATA_MEMO}
    End Function

    ''' <summary>
    ''' Turns the header selection into a comma list of ePARAM numbers: HEADER_FRAME_MAX then
    ''' HEADER_ANIME_PARTS_NUM gives "0,2". A list that is Nothing or empty gives "", which
    ''' load_PosOut_Header_ID turns back into an empty list.
    ''' </summary>
    Public Function save_PosOut_Header_ID() As String
        Dim ret As String
        Dim i As Integer
        Dim int_max As Integer

        ret = ""

        If animeOut_Header_Ids Is Nothing Then
            save_PosOut_Header_ID = ret
            Exit Function
        End If

        int_max = animeOut_Header_Ids.Count - 1
        For i = 0 To int_max
            ret = ret & animeOut_Header_Ids(i)

            ' The comma goes only between items, so the string never ends with a separator.
            If i < int_max Then
                ret = ret & ","
            End If
        Next i

        save_PosOut_Header_ID = ret
    End Function

    ''' <summary>
    ''' Same format as save_PosOut_Header_ID for the parts selection; the 2D preset saves as
    ''' "103,100".
    ''' </summary>
    Public Function save_PosOut_Parts_ID() As String
        Dim ret As String
        Dim i As Integer
        Dim int_max As Integer

        ret = ""

        If animeOut_Parts_Ids Is Nothing Then
            save_PosOut_Parts_ID = ret
            Exit Function
        End If

        int_max = animeOut_Parts_Ids.Count - 1
        For i = 0 To int_max
            ret = ret & animeOut_Parts_Ids(i)

            If i < int_max Then
                ret = ret & ","
            End If
        Next

        save_PosOut_Parts_ID = ret
    End Function

    ''' <summary>
    ''' Same format for the data selection; the 2D preset saves as "203,205,206,208,228,229".
    ''' </summary>
    Public Function save_PosOut_Data_ID() As String
        Dim ret As String
        Dim i As Integer
        Dim int_max As Integer

        ret = ""

        If animeOut_Data_Ids Is Nothing Then
            save_PosOut_Data_ID = ret
            Exit Function
        End If

        int_max = animeOut_Data_Ids.Count - 1
        For i = 0 To int_max
            ret = ret & animeOut_Data_Ids(i)

            If i < int_max Then
                ret = ret & ","
            End If
        Next

        save_PosOut_Data_ID = ret
    End Function

    ''' <summary>
    ''' Reverses save_PosOut_Header_ID. An empty string, or Nothing, which VB compares equal to "",
    ''' clears the list. Any other input rebuilds the list from the comma-separated entries, in
    ''' order and keeping duplicates.
    ''' </summary>
    Public Sub load_PosOut_Header_ID(ByVal str As String)
        Dim array() As String
        Dim int_max As Integer
        Dim i As Integer

        If str = "" Then
            animeOut_Header_Ids.Clear()
            Exit Sub
        End If

        array = Split(str, ",")
        If array Is Nothing Then
            Exit Sub
        End If

        ' The list is cleared only after splitting, so the early exit above keeps the previous
        ' selection.
        animeOut_Header_Ids.Clear()

        int_max = array.Length - 1
        For i = 0 To int_max
            Try
                animeOut_Header_Ids.Add(CInt(array(i)))
            Catch ex As Exception
                ' An entry CInt cannot convert becomes 0, which is HEADER_FRAME_MAX. So "2,abc"
                ' loads as {2, 0} and exports the part count and then the frame count.
                animeOut_Header_Ids.Add(0)
            End Try
        Next i
    End Sub

    ''' <summary>
    ''' Parts version of load_PosOut_Header_ID. Where the header loader just returns when Split
    ''' gives no array, this one resets all three selections to the 2D preset.
    ''' </summary>
    Public Sub load_PosOut_Parts_ID(ByVal str As String)
        Dim array() As String
        Dim int_max As Integer
        Dim i As Integer

        If str = "" Then
            animeOut_Parts_Ids.Clear()
            Exit Sub
        End If

        array = Split(str, ",")
        If array Is Nothing Then
            Call setPosOut_Default_2D_header()
            Exit Sub
        End If

        animeOut_Parts_Ids.Clear()

        int_max = array.Length - 1
        For i = 0 To int_max
            Try
                animeOut_Parts_Ids.Add(CInt(array(i)))
            Catch ex As Exception
                ' 0 matches no Case in animeOut_save_parts, so "103,x,100" loads as {103, 0, 100}
                ' and exports an empty field between two separators.
                animeOut_Parts_Ids.Add(0)
            End Try
        Next i
    End Sub

    ''' <summary>
    ''' Data version of the loader, with the same fallback to the 2D preset.
    ''' </summary>
    Public Sub load_PosOut_Data_ID(ByVal str As String)
        Dim array() As String
        Dim int_max As Integer
        Dim i As Integer

        If str = "" Then
            animeOut_Data_Ids.Clear()
            Exit Sub
        End If

        array = Split(str, ",")
        If array Is Nothing Then
            Call setPosOut_Default_2D_header()
            Exit Sub
        End If

        animeOut_Data_Ids.Clear()

        int_max = array.Length - 1
        For i = 0 To int_max
            Try
                ' Entries replace whatever animeOut_Data_Ids held before.
                animeOut_Data_Ids.Add(CInt(array(i)))
            Catch ex As Exception
                ' As with parts, 0 matches no data Case and leaves an empty field in every row.
                animeOut_Data_Ids.Add(0)
            End Try
        Next i
    End Sub

    ' ########################################################################
    Public Sub animeOut_save(ByVal filename As String)
        ' Exports the current selection to filename. The frame count is frame_max divided by
        ' frame_skip + 1, rounded up. frame_max 10 with frame_skip 2 gives ceil(3.33) = 4 frames,
        ' written as 1, 4, 7 and 10; with frame_skip 0 all 10 frames are written.
        Dim str As String
        Dim ret As Boolean

        str = ""

        Try
            ' VB's / is floating-point division, so Math.Ceiling counts a partial last step as a
            ' frame instead of dropping it.
            Dim f As Integer = CInt(Math.Ceiling(_data.frame_max / (_data.frame_skip + 1)))
            ' Without a loaded animation only one data block is produced, so the count is forced
            ' to 1.
            If frmAnime_m.anime Is Nothing Then
                f = 1
            End If

            ' str only changes here. If building the text throws, the message is shown and the
            ' file below is not written.
            str = animeOut_save_create(f)
        Catch ex As Exception
            MsgBox("データ作成に失敗しました")
            Exit Sub
        End Try

        ' 0 selects the system's default ANSI code page; any other value writes UTF-16.
        If animeOut_Encode = 0 Then
            ret = _com.data_write(filename, str, System.Text.Encoding.Default)
        Else
            ret = _com.data_write(filename, str, System.Text.Encoding.Unicode)
        End If

        ' data_write reports failure through its Boolean result; a False result only raises a
        ' message box and nothing is retried.
        If ret = False Then
            MsgBox("データ書き込みに失敗しました")
        End If
    End Sub

    ''' <summary>
    ''' Assembles the export in the fixed order header, parts, data, each only when its flag is set,
    ''' each optionally led by its section marker and a label row. The header and parts blocks end
    ''' with a line break; the data block does not. As a side effect it drives frmAnime_m and leaves
    ''' frmAnime_m.frame at the last exported frame.
    ''' </summary>
    Public Function animeOut_save_create(ByVal f_max As Integer) As String
        Dim ret As String
        Dim i As Integer

        ret = ""

        ' With no parts loaded the result is empty, even when only the header is requested.
        If _data.data Is Nothing Then
            Return ret
        End If

        Try
            If animeOut_Header_Out = True Then
                If animeOut_Section = True Then
                    ret = ret & ANIMEOUT_HEADER_STR & vbCrLf
                End If

                If animeOut_Name_Out = True Then
                    ret = ret & name_out(animeOut_Header_Ids, link_AnimeOut) & vbCrLf
                End If

                ret = ret & animeOut_save_header() & vbCrLf
            End If

            If _data.data Is Nothing = False Then
                If animeOut_Parts_Out = True Then
                    If animeOut_Section = True Then
                        ret = ret & ANIMEOUT_PARTS_STR & vbCrLf
                    End If

                    If animeOut_Name_Out = True Then
                        ret = ret & name_out(animeOut_Parts_Ids, link_AnimeOut) & vbCrLf
                    End If

                    ret = ret & animeOut_save_parts() & vbCrLf
                End If
            End If

            If animeOut_Data_Out = True Then
                If animeOut_Section = True Then
                    ret = ret & ANIMEOUT_DATA_STR & vbCrLf
                End If

                If animeOut_Name_Out = True Then
                    ret = ret & name_out(animeOut_Data_Ids, link_AnimeOut) & vbCrLf
                End If

                ' f_max is the number of frames to export, not the last frame number.
                Dim max As Integer = f_max - 1
                For i = 0 To max
                    ' Frame numbers start at 1 and step by frame_skip + 1: with frame_skip 2, i =
                    ' 0, 1, 2 gives frames 1, 4, 7. With the f_max that animeOut_save computes, i
                    ' * (frame_skip + 1) stays below frame_max, so the clamp below takes effect
                    ' only for a larger f_max from another caller.
                    frmAnime_m.frame = CInt(((i) * (_data.frame_skip + 1)) + 1)
                    If frmAnime_m.frame > _data.frame_max Then
                        frmAnime_m.frame = _data.frame_max
                    End If

                    ' The marker is written before the frame is built, so on the no-animation path
                    ' it still reads "[1]".
                    If animeOut_Frame = True Then
                        ret = ret & "[" & frmAnime_m.frame & "]" & vbCrLf
                    End If


                    ' Without an animation it initialises one, writes a single block from
                    ' data_ani_draw and leaves the loop, whatever f_max is.
                    If frmAnime_m.anime Is Nothing = True Then
                        frmAnime_m.init_anime()

                        ret = ret & get_animeOut_save_data()

                        Exit For
                    Else
                        ' The first frame is always built with createFrame(1), so the later
                        ' nextFrame steps begin from it.
                        If frmAnime_m.frame = 1 Then
                            frmAnime_m.createFrame(1)
                        Else
                            ' With skipping the exported frames are not consecutive, so each one
                            ' is built directly by number. Without skipping, nextFrame advances
                            ' from the frame the previous iteration built, which relies on this
                            ' loop visiting every frame in order.
                            If _data.frame_skip > 0 Then
                                frmAnime_m.createFrame(frmAnime_m.frame)
                            Else
                                frmAnime_m.nextFrame()
                            End If
                        End If

                        ret = ret & get_animeOut_save_data()
                        ' Frame blocks are separated by a line break, with none after the last
                        ' one.
                        If i < max Then
                            ret = ret & vbCrLf
                        End If
                    End If
                Next

            End If

        Catch ex As Exception
            ' Rethrown to animeOut_save, which reports the failure and leaves the file unwritten.
            Throw ex
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Writes the selected header values. Unlike parts and data rows, fields are separated by
    ''' animeOut_Kugiri only in one-line mode and are otherwise put one per line. An ID with no Case
    ''' here writes nothing but still gets its separator.
    ''' </summary>
    Public Function animeOut_save_header() As String
        Dim ret As String
        Dim i As Integer
        Dim int_max As Integer

        ret = ""

        If animeOut_Header_Ids Is Nothing Then
            animeOut_save_header = ret
            Exit Function
        End If

        int_max = animeOut_Header_Ids.Count - 1
        For i = 0 To int_max
            Select Case animeOut_Header_Ids(i)
                Case ePARAM.HEADER_FRAME_MAX
                    ' Without a loaded animation the frame count is written as 0 rather than
                    ' _data.frame_max.
                    If frmAnime_m.anime Is Nothing Then
                        ret = ret & 0
                    Else
                        ret = ret & _data.frame_max
                    End If

                Case ePARAM.HEADER_FILENAME
                    ret = ret & mFile.mFile_GetFileNameWithoutExtension(_com.now_filename)

                Case ePARAM.HEADER_ANIME_PARTS_NUM
                    ' Part count is the length of _data.data, or 0 when it is Nothing.
                    If _data.data Is Nothing Then
                        ret = ret & 0
                    Else
                        ret = ret & _data.data.Length
                    End If

                Case ePARAM.HEADER_WIDTH     '2007.8.25
                    ' When zoom is enabled on frmMain, the zoom width from its numeric control
                    ' replaces the screen width; HEADER_HEIGHT below follows the same rule with
                    ' the zoom height.
                    If frmMain.chkZoomEnable.Checked = False Then
                        ret = ret & _data.screenW
                    Else
                        ret = ret & frmMain.numZoomW.Value
                    End If

                Case ePARAM.HEADER_HEIGHT     '2007.8.25
                    If frmMain.chkZoomEnable.Checked = False Then
                        ret = ret & _data.screenH
                    Else
                        ret = ret & frmMain.numZoomH.Value
                    End If

                Case ePARAM.HEADER_ANIME_WAIT
                    ret = ret & _data.frame_wait

                Case ePARAM.HEADER_ANIME_END
                    ret = ret & _data.anime_endAction

            End Select

            If i < int_max Then
                If animeOut_OneLine = True Then
                    ret = ret & animeOut_Kugiri
                Else
                    ret = ret & vbCrLf
                End If
            End If
        Next i

        Return ret
    End Function
    ''' <summary>
    ''' Writes one line per element of _data.data, with fields in the order of animeOut_Parts_Ids,
    ''' separated by animeOut_Kugiri. animeOut_save_create has already checked that _data.data is
    ''' not Nothing; an empty array gives "".
    ''' </summary>
    Public Function animeOut_save_parts() As String
        Dim ret As String
        Dim i As Integer
        Dim j As Integer
        Dim int_max As Integer
        Dim int_max_1 As Integer

        ret = ""

        If animeOut_Parts_Ids Is Nothing Then
            animeOut_save_parts = ret
            Exit Function
        End If

        int_max = _data.data.Length - 1
        int_max_1 = animeOut_Parts_Ids.Count - 1
        For i = 0 To int_max
            With _data.data(i)
                For j = 0 To int_max_1
                    Select Case animeOut_Parts_Ids(j)
                        Case ePARAM.PARTS_NAME
                            ret = ret & .Name

                        Case ePARAM.PARTS_FOLDER_FILENAME
                            ' 3D parts are written relative to model_path and all other parts
                            ' relative to sozai_path. Both paths are made relative to the startup
                            ' folder and given a leading "\".
                            If .PartsType = TYPE_3D Then
                                ' 2009.6.9 Update
                                ret = ret & "\" & _com.getRelativePath(_data.model_path, Application.StartupPath) & .FileName
                            Else
                                ' 2009.6.9 Update
                                ret = ret & "\" & _com.getRelativePath(_data.sozai_path, Application.StartupPath) & .FileName
                            End If

                        Case ePARAM.PARTS_SOURCE
                            ret = ret & .FileName

                        Case ePARAM.PARTS_FILENAME_NOPATH
                            ret = ret & mFile.mFile_GetFileName(.FileName)

                        Case ePARAM.PARTS_DRAW_POS
                            ret = ret & .DrawType

                        Case ePARAM.PARTS_FILTER
                            ret = ret & .Filter

                        Case ePARAM.PARTS_REVERSE
                            ret = ret & .Turn

                        Case ePARAM.PARTS_SPECIAL
                            ret = ret & .Mask

                        Case ePARAM.PARTS_VISIBLE
                            ret = ret & .visible

                        Case ePARAM.PARTS_NO
                            ' The part number is the element's index in _data.data, so it changes
                            ' when parts are reordered.
                            ret = ret & i

                        Case ePARAM.PARTS_TYPE
                            ret = ret & .PartsType

                        Case ePARAM.PARTS_POS_X
                            ' Stored position plus its animation offset, minus the chosen origin.
                            ' With the centre origin and screenW 640, X 400 with an offset of -20
                            ' gives 400 - 20 - 320 = 60, written "60.00" at two decimal places.
                            ret = ret & checkDecimal(.X + .X_hosei_anime - getOriginX())

                        Case ePARAM.PARTS_POS_Y
                            ret = ret & checkDecimal(.Y + .Y_hosei_anime - getOriginY())

                        Case ePARAM.PARTS_POS_Z
                            ' Z, the angles and the scales get the same offset added but no origin
                            ' shift.
                            ret = ret & checkDecimal(.Z + .Z_hosei_anime)

                        Case ePARAM.PARTS_ANG_X
                            ret = ret & checkDecimal(.AngleX + .angX_hosei_anime)

                        Case ePARAM.PARTS_ANG_Y
                            ret = ret & checkDecimal(.AngleY + .angY_hosei_anime)

                        Case ePARAM.PARTS_ANG_Z
                            ret = ret & checkDecimal(.AngleZ + .angZ_hosei_anime)

                        Case ePARAM.PARTS_SCALE_X
                            ret = ret & checkDecimal(.ZoomX + .scaleX_hosei_anime)

                        Case ePARAM.PARTS_SCALE_Y
                            ret = ret & checkDecimal(.ZoomY + .scaleY_hosei_anime)

                        Case ePARAM.PARTS_SCALE_Z
                            ret = ret & checkDecimal(.ZoomZ + .scaleZ_hosei_anime)

                        Case ePARAM.PARTS_ALPHA
                            ' Alpha and the colour channels are appended as they are, without
                            ' checkDecimal.
                            ret = ret & .A

                        Case ePARAM.PARTS_COLOR_R
                            ret = ret & .MainColor.R

                        Case ePARAM.PARTS_COLOR_G
                            ret = ret & .MainColor.G

                        Case ePARAM.PARTS_COLOR_B
                            ret = ret & .MainColor.B

                        Case ePARAM.PARTS_DRAW_COLOR_R
                            ret = ret & .DrawColor.R

                        Case ePARAM.PARTS_DRAW_COLOR_G
                            ret = ret & .DrawColor.G

                        Case ePARAM.PARTS_DRAW_COLOR_B
                            ret = ret & .DrawColor.B

                        Case ePARAM.PARTS_TRANSPARENT_R
                            ret = ret & .Transparent.R

                        Case ePARAM.PARTS_TRANSPARENT_G
                            ret = ret & .Transparent.G

                        Case ePARAM.PARTS_TRANSPARENT_B
                            ret = ret & .Transparent.B

                        Case ePARAM.PARTS_WIDTH     '2007.8.25
                            ' A part with no bitmap, or a 3D part, reports a size of 0. It still
                            ' goes through checkDecimal, so 0 with two places is written as
                            ' "0.00".
                            If .bmp Is Nothing Then
                                ret = ret & checkDecimal(0) ' 2008.1.7
                            Else
                                If .PartsType = TYPE_3D Then
                                    ret = ret & checkDecimal(0) ' 2008.1.7
                                Else
                                    ret = ret & checkDecimal(.getWidth) ' 2008.1.7
                                End If
                            End If

                        Case ePARAM.PARTS_HEIHT     '2007.8.25
                            ' Height follows the width rule: 0 without a bitmap or for a TYPE_3D
                            ' part, otherwise getHeight formatted by checkDecimal.
                            If .bmp Is Nothing Then
                                ret = ret & checkDecimal(0) ' 2008.1.7
                            Else
                                If .PartsType = TYPE_3D Then
                                    ret = ret & checkDecimal(0) ' 2008.1.7
                                Else
                                    ret = ret & checkDecimal(.getHeight) ' 2008.1.7
                                End If
                            End If

                        Case ePARAM.PARTS_DIV_W
                            ret = ret & .DivW

                        Case ePARAM.PARTS_DIV_H
                            ret = ret & .DivH

                        Case ePARAM.PARTS_DIV_NO
                            ret = ret & .DivNo

                        Case ePARAM.PARTS_MEMO
                            ret = ret & .Memo

                    End Select

                    ' The separator goes only between fields and the line break only between
                    ' parts, so the block ends with neither.
                    If j < int_max_1 Then
                        ret = ret & animeOut_Kugiri
                    End If
                Next j
            End With

            If i < int_max Then
                ret = ret & vbCrLf
            End If
        Next i

        Return ret
    End Function

    ''' <summary>
    ''' Writes the state of the frame frmAnime_m last built: one line per element of
    ''' frmAnime_m.data_ani_draw, in the order of animeOut_Data_Ids. The caller must build the frame
    ''' first. Unlike the header and parts writers, this one has no guard for a Nothing selection
    ''' list.
    ''' </summary>
    Public Function get_animeOut_save_data() As String
        Dim ret As String
        Dim i As Integer
        Dim j As Integer
        Dim int_max As Integer
        Dim int_max_1 As Integer

        ret = ""

        ' frmAnime_m.data_ani_draw must not be Nothing here; its length sets the number of rows.
        int_max = frmAnime_m.data_ani_draw.Length - 1
        int_max_1 = animeOut_Data_Ids.Count - 1

        For i = 0 To int_max

            With frmAnime_m.data_ani_draw(i)
                For j = 0 To int_max_1
                    Select Case animeOut_Data_Ids(j)
                        Case ePARAM.DATA_NAME
                            ret = ret & .Name

                        Case ePARAM.DATA_NO
                            ' The row's index in data_ani_draw, the data version of PARTS_NO.
                            ret = ret & i

                        Case ePARAM.DATA_POS_X
                            ' Same offset-and-origin formula as the parts export, applied to this
                            ' frame's values.
                            ret = ret & checkDecimal(.X + .X_hosei_anime - getOriginX())

                        Case ePARAM.DATA_POS_Y
                            ret = ret & checkDecimal(.Y + .Y_hosei_anime - getOriginY())

                        Case ePARAM.DATA_POS_Z
                            ret = ret & checkDecimal(.Z + .Z_hosei_anime)

                        Case ePARAM.DATA_ANG_X
                            ret = ret & checkDecimal(.AngleX + .angX_hosei_anime)

                        Case ePARAM.DATA_ANG_Y
                            ret = ret & checkDecimal(.AngleY + .angY_hosei_anime)

                        Case ePARAM.DATA_ANG_Z
                            ret = ret & checkDecimal(.AngleZ + .angZ_hosei_anime)

                        Case ePARAM.DATA_SCALE_X
                            ret = ret & checkDecimal(.ZoomX + .scaleX_hosei_anime)

                        Case ePARAM.DATA_SCALE_Y
                            ret = ret & checkDecimal(.ZoomY + .scaleY_hosei_anime)

                        Case ePARAM.DATA_SCALE_Z
                            ret = ret & checkDecimal(.ZoomZ + .scaleZ_hosei_anime)

                        Case ePARAM.DATA_ALPHA
                            ret = ret & .A

                        Case ePARAM.DATA_COLOR_R
                            ret = ret & .MainColor.R

                        Case ePARAM.DATA_COLOR_G
                            ret = ret & .MainColor.G

                        Case ePARAM.DATA_COLOR_B
                            ret = ret & .MainColor.B

                        Case ePARAM.DATA_DRAW_COLOR_R
                            ret = ret & .DrawColor.R

                        Case ePARAM.DATA_DRAW_COLOR_G
                            ret = ret & .DrawColor.G

                        Case ePARAM.DATA_DRAW_COLOR_B
                            ret = ret & .DrawColor.B

                        Case ePARAM.DATA_TRANSPARENT_R
                            ret = ret & .Transparent.R

                        Case ePARAM.DATA_TRANSPARENT_G
                            ret = ret & .Transparent.G

                        Case ePARAM.DATA_TRANSPARENT_B
                            ret = ret & .Transparent.B

                        Case ePARAM.DATA_CAMERA_R_ID     '2007.12.25
                            ' Camera values come from _data rather than from the row, so every row
                            ' of a frame repeats the same numbers.
                            ret = ret & checkDecimal(_data.camera_R)

                        Case ePARAM.DATA_CAMERA_ANGLE_X_ID     '2008.1.5
                            ret = ret & checkDecimal(_data.camera_AngleX)

                        Case ePARAM.DATA_CAMERA_ANGLE_Y_ID     '2008.1.5
                            ret = ret & checkDecimal(_data.camera_AngleY)

                        Case ePARAM.DATA_CAMERA_ANGLE_Z_ID     '2008.1.5
                            ret = ret & checkDecimal(_data.camera_AngleZ)

                        Case ePARAM.DATA_DRAW_POS
                            ret = ret & .DrawType

                        Case ePARAM.DATA_FILTER
                            ret = ret & .Filter

                        Case ePARAM.DATA_REVERSE
                            ret = ret & .Turn

                        Case ePARAM.DATA_SPECIAL
                            ret = ret & .Mask

                        Case ePARAM.DATA_VISIBLE
                            ret = ret & .visible

                        Case ePARAM.DATA_TYPE
                            ret = ret & .PartsType

                        Case ePARAM.DATA_FILENAME
                            ' Same relative-path rule as PARTS_FOLDER_FILENAME: model_path for
                            ' TYPE_3D rows, sozai_path for all others.
                            If .PartsType = TYPE_3D Then
                                ' 2009.6.9 Update
                                ret = ret & "\" & _com.getRelativePath(_data.model_path, Application.StartupPath) & .FileName
                            Else
                                ' 2009.6.9 Update
                                ret = ret & "\" & _com.getRelativePath(_data.sozai_path, Application.StartupPath) & .FileName
                            End If

                        Case ePARAM.DATA_SOURCE
                            ret = ret & .FileName

                        Case ePARAM.DATA_FILENAME_NOPATH
                            ret = ret & mFile.mFile_GetFileName(.FileName)

                        Case ePARAM.DATA_WIDTH     '2007.8.25
                            ' Size is 0 for a row without a bitmap or of TYPE_3D, otherwise the
                            ' row's width formatted by checkDecimal; the height case below matches
                            ' it.
                            If .bmp Is Nothing Then
                                ret = ret & checkDecimal(0) ' 2008.1.7
                            Else
                                If .PartsType = TYPE_3D Then
                                    ret = ret & checkDecimal(0) ' 2008.1.7 
                                Else
                                    ret = ret & checkDecimal(.getWidth) ' 2008.1.7 
                                End If
                            End If

                        Case ePARAM.DATA_HEIHT     '2007.8.25
                            If .bmp Is Nothing Then
                                ret = ret & checkDecimal(0) ' 2008.1.7
                            Else
                                If .PartsType = TYPE_3D Then
                                    ret = ret & checkDecimal(0) ' 2008.1.7
                                Else
                                    ret = ret & checkDecimal(.getHeight) ' 2008.1.7 
                                End If
                            End If

                        Case ePARAM.DATA_DIV_W
                            ret = ret & .DivW

                        Case ePARAM.DATA_DIV_H
                            ret = ret & .DivH

                        Case ePARAM.DATA_DIV_NO
                            ret = ret & .DivNo

                        Case ePARAM.DATA_FRAME_NO
                            ' The frame number set by the loop in animeOut_save_create, the same
                            ' for every row of the block.
                            ret = ret & frmAnime_m.frame

                        Case ePARAM.DATA_MEMO
                            ret = ret & .Memo

                    End Select

                    ' Same layout as the parts block: no trailing separator and no trailing line
                    ' break.
                    If j < int_max_1 Then
                        ret = ret & animeOut_Kugiri
                    End If
                Next j
            End With

            If i < int_max Then
                ret = ret & vbCrLf
            End If
        Next i

        Return ret
    End Function

    ' #############################################################################

    Private Function getOriginX() As Single
        Dim ret As Single

        ' X offset subtracted from exported X positions: 0 for the top-left origin and half of
        ' screenW for the centre origin, so screenW 641 gives 320.5. Any other animeOut_Origin
        ' value keeps 0.
        ret = 0
        If animeOut_Origin = ORIGON_LU Then
            ret = 0
        End If
        If animeOut_Origin = ORIGON_C Then
            ret = CSng(_data.screenW / 2)
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Y version using screenH; screenH 480 with the centre origin gives 240.
    ''' </summary>
    Private Function getOriginY() As Single
        Dim ret As Single

        ret = 0
        If animeOut_Origin = ORIGON_LU Then
            ret = 0
        End If
        If animeOut_Origin = ORIGON_C Then
            ret = CSng(_data.screenH / 2)
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Formats with the standard fixed-point specifier, for example "F2", so 3.14159 becomes
    ''' "3.14", and with 0 places 12.7 becomes "13". ToString follows the current culture, so the
    ''' decimal mark may be a comma.
    ''' </summary>
    Private Function checkDecimal(ByVal value As Single) As String
        Dim s As String

        s = "F" & animeOut_DecimalPlace

        Return value.ToString(s)
    End Function

    ''' <summary>
    ''' Builds a section's label row by looking up each selected ID in link and joining the names
    ''' with a plain comma, whatever animeOut_Kugiri holds. The row always sits on one line, even
    ''' when header values are written one per line.
    ''' </summary>
    Private Function name_out(ByVal ids As System.Collections.ArrayList, ByVal link As cLink) As String
        Dim ret As String
        Dim i As Integer
        Dim int_max As Integer

        ret = ""

        int_max = ids.Count - 1
        For i = 0 To int_max
            ret = ret & link.getName_fromNo(ids(i))

            If i < int_max Then
                ret = ret & ","
            End If
        Next i

        Return ret
    End Function
End Module
