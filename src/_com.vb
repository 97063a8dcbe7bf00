' Holds the program-wide constants and shared state, together with the startup, settings and
' shutdown routines the forms call. ini_load fills the shared _data settings through cIniData, or
' sets defaults and writes them out when no config file exists. get_PresentParameters and
' _com_init then build the Direct3D parameters from the screen size those settings hold, and load
' the light sprite and a mesh from an embedded resource. ini_save writes the same keys back,
' turning folder paths into paths relative to the program folder. load_Model rebuilds one part's
' mesh or picture plate, and dispose_data and dispose_com release these objects at shutdown.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Friend Module _com


    'デフォルトのカメラ角度
    Public DEF_CAMERA_ANGLE_X As Single = Rad001 * 340
    Public DEF_CAMERA_ANGLE_Y As Single = Rad001 * 120
    Public DEF_CAMERA_ANGLE_Z As Single = 0


    '====== datファイル内定数  =======================================
    Public Const VRT1 As String = "vrt1"
    Public Const VRT2 As String = "vrt2"
    Public Const VRT3 As String = "vrt3"
    Public Const VRT4 As String = "vrt4"
    Public Const VRT5 As String = "vrt5"
    Public Const VRT6 As String = "vrt6"
    Public Const VRT7 As String = "vrt7"
    Public Const VRT8 As String = "vrt8"
    Public Const VRT9 As String = "vrt9"
    Public Const VRT_LAST As String = "vrt9"

    '====== 拡張子  =================================================
    Public Const EXT_DATA As String = ".vrt"
    Public Const EXT_ANIME_CSV As String = ".csv"
    Public Const EXT_ANIME_CSV_ID As String = ".vid"
    Public Const EXT_PNG As String = "png"
    Public Const EXT_BMP As String = "bmp"
    Public Const EXT_JPG As String = "jpg"
    Public Const EXT_GIF As String = "gif"
    Public Const EXT_X As String = "x"
    Public Const EXT_OBJ As String = "obj"

    '====== ファイルフィルター  =====================================
    Public Const FILTER_LOAD_DATA As String = "データファイル|*.vrt"
    Public Const FILTER_ANIME_CSV As String = "EvviLorパーツデータ|*.csv"
    Public Const FILTER_ANIME_CSV_ID As String = "EvviLorパーツデータ出力設定ファイル|*.vid"
    Public Const FILTER_SAVE_PICTURE As String = "PNGファイル|*.png|JPGファイル|*.jpg|BMPファイル|*.bmp"
    Public Const FILTER_SAVE_GIF As String = "GIFアニメファイル|*.gif"
    Public Const FILTER_LOAD_PICTURE As String = "画像ファイル|*.bmp;*.png;*.jpg"
    Public Const FILTER_LOAD_3D As String = "3Dモデル|*.x;*.obj|X形式|*.x|obj形式|*.obj"

    '====== フォルダパス  ===========================================
    Public Const DEF_DATA_FOLDER As String = "\データ"
    Public Const DEF_SOZAI_FOLDER As String = "\スタンプ"
    Public Const DEF_MODEL_FOLDER As String = "\3Dモデル"
    Public Const DEF_PAINT_FOLDER As String = ""
    Public Const DEF_ANIME_VID_FOLDER As String = "\パーツデータ出力"
    Public Const DEF_ANIME_CSV_FOLDER As String = "\パーツデータ出力"
    Public Const DEF_PICOUT_FOLDER As String = "\データ"

    '====== iniファイル関連  ========================================
    Private Const DEF_WIDTH As Integer = 512
    Private Const DEF_HEIGHT As Integer = 512
    Private Const WIDTH_MIN As Integer = 1
    Private Const HEIGHT_MIN As Integer = 1
    Private Const WIDTH_MAX As Integer = 4000
    Private Const HEIGHT_MAX As Integer = 4000

    ''' <summary>
    ''' ini_load assigns these to _data on every start. None of them is saved or read as an ini key.
    ''' </summary>
    Public Const DEF_LIGHT_ANGLE_X As Single = 320
    Public Const DEF_LIGHT_ANGLE_Y As Single = 230
    Public Const DEF_CAMERA_R As Single = 7

    ''' <summary>
    ''' _com_init passes this as all three components of the vector it gives to
    ''' mLine_create_xyzbuf2.
    ''' </summary>
    Public Const XYZ_LENGTH As Single = 2

    ''' <summary>
    ''' Every key below is read and written in the single INI_SECTION section of this file, through
    ''' the ini object.
    ''' </summary>
    Dim config_FileName As String = "config.ini"
    Private Const INI_SECTION As String = "setting"
    Private Const INI_KEY_DATA_PATH As String = "data_path"
    Private Const INI_KEY_SOZAI_PATH As String = "sozai_path"
    Private Const INI_KEY_MODEL_PATH As String = "model_path"
    Private Const INI_KEY_PAINT_PATH As String = "paint_path"
    Private Const INI_KEY_PICOUT_PATH As String = "picture_out_path"
    Private Const INI_KEY_ANIMEVRI_PATH As String = "anime_vri_path"
    Private Const INI_KEY_ANIMECSV_PATH As String = "anime_csv_path"
    Private Const INI_KEY_SCREEN_W As String = "screen_width"
    Private Const INI_KEY_SCREEN_H As String = "screen_height"
    Private Const INI_KEY_LINE_C As String = "line_color"
    Private Const INI_KEY_BACK_C As String = "back_color"
    Private Const INI_KEY_LIGHT_C As String = "light_color"
    Private Const INI_KEY_AUTO_UPDATE As String = "auto_update"
    Private Const INI_KEY_AUTO_LOAD As String = "auto_load"
    Private Const INI_KEY_AUTO_LOAD_FILE As String = "auto_load_file"
    Private Const INI_KEY_LINE_VISIBLE As String = "line_visible"
    Private Const INI_KEY_SOFTWARE_VERTEX As String = "software_vertex"
    Private Const INI_KEY_XZ_LINE As String = "xz_line"
    Private Const INI_KEY_FRAME_MAX As String = "frame_max"
    Private Const INI_KEY_ANIME_END As String = "anime_end"

    ''' <summary>
    ''' These three keys hold strings produced by frmAnimeOut_m.save_PosOut_* and handed back
    ''' unchanged to its load_PosOut_* methods, so that module owns their format.
    ''' </summary>
    Private Const INI_KEY_ANIMEOUT_HEADER_ID As String = "anime_header_ids"
    Private Const INI_KEY_ANIMEOUT_PARTS_ID As String = "anime_parts_ids"
    Private Const INI_KEY_ANIMEOUT_DATA_ID As String = "anime_data_ids"
    Private Const INI_KEY_ANIMEOUT_ONELINE As String = "anime_one_line"
    Private Const INI_KEY_ANIMEOUT_SECTION As String = "anime_section"
    Private Const INI_KEY_ANIMEOUT_FRAME As String = "anime_frame"
    Private Const INI_KEY_ANIMEOUT_HEADER_OUT As String = "anime_header_Out"
    Private Const INI_KEY_ANIMEOUT_PARTS_OUT As String = "anime_parts_Out"
    Private Const INI_KEY_ANIMEOUT_DATA_OUT As String = "anime_frame_Out"
    Private Const INI_KEY_ANIMEOUT_NAME_OUT As String = "anime_name_out"
    Private Const INI_KEY_ANIMEOUT_DECIMAL As String = "anime_decimal"
    Private Const INI_KEY_ANIMEOUT_ENCODE As String = "anime_encode"
    Private Const INI_KEY_ANIMEOUT_ORIGIN As String = "anime_origin"

    Private Const INI_KEY_ANIME_MOUSE_MARKER As String = "anime_mouse_marker"
    Private Const INI_KEY_ANIME_MOUSE_INTERVAL As String = "anime_mouse_interval"

    ''' <summary>
    ''' Created when the module initialises. dispose_com sets it to Nothing, so ini_save or ini_load
    ''' must not run after dispose_com.
    ''' </summary>
    Private ini As New cIniData(config_FileName, INI_SECTION)

    '====== フォルダパス  ===========================================
    Public load_path As String = "" '.vrtロード時のパス

    '====== 部品作成時初期値  =======================================
    Public Const DEF_NEW_PARTS As String = "新規パーツ"
    Public Const DEF_NEW_TEXT As String = "新規テキスト"
    Public Const DEF_NEW_EVENT As String = "新規イベント"

    ''' <summary>
    ''' Colours given to newly created parts. The 3D colour is fully opaque grey.
    ''' </summary>
    Public DEF_PICTURE_COLOR As System.Drawing.Color = Color.Black
    Public DEF_TEXT_COLOR As System.Drawing.Color = Color.Black
    Public DEF_3D_COLOR As System.Drawing.Color = Color.FromArgb(255, 180, 180, 180)

    '====== 設定値  ==================================================
    Public Const ANIMEOUT_ENCODE_SJIS As Integer = 0
    Public Const ANIMEOUT_ENCODE_UNICODE As Integer = 1
    Public Const DRAWPOS_LU As Integer = 0
    Public Const DRAWPOS_CENTER As Integer = 1
    Public Const TURN_NONE As Integer = 0
    Public Const TURN_LR As Integer = 1
    Public Const TURN_UD As Integer = 2
    ''' <summary>
    ''' Each combined value of 3 equals the two single-direction values of its group added together
    ''' (1 + 2).
    ''' </summary>
    Public Const TURN_UDLR As Integer = 3
    Public Const SYM_NONE As Integer = 0
    Public Const SYM_LR As Integer = 1
    Public Const SYM_UD As Integer = 2
    Public Const SYM_UDLR As Integer = 3

    '描画
    Public Const MASK_NONE As Integer = 0
    Public Const MASK_ALPHA As Integer = 1
    Public Const MASK_ALPHA_SUB As Integer = 2
    Public Const MASK_ALPHA_ADD As Integer = 3
    Public Const MASK_ADD As Integer = 4
    Public Const MASK_COLOR_ADD As Integer = 5

    '描画の名称
    Public Const MASK_NONE_STR As String = "なし"
    Public Const MASK_ALPHA_STR As String = "アルファ上書き"
    Public Const MASK_ALPHA_SUB_STR As String = "アルファ減算"
    Public Const MASK_ALPHA_ADD_STR As String = "アルファ加算"
    Public Const MASK_ADD_STR As String = "加算"
    Public Const MASK_COLOR_ADD_STR As String = "カラー加算"

    Public link_mask As cLink '描画関連のコンボボックスリンク

    '型
    Public Const LINE_VISIBLE As Integer = 0
    Public Const LINE_INVISIBLE As Integer = 1
    Public Const LINE_MOVEONLY As Integer = 2

    '型
    Public Const TYPE_NONE As Integer = 0
    Public Const TYPE_PICTURE As Integer = 1
    Public Const TYPE_TEXT As Integer = 2
    Public Const TYPE_3D As Integer = 3

    Public SelectType As Integer

    '====== テンプレートモデル  =====================================
    Public Const TEMP_Plate As Integer = 0
    Public Const TEMP_Box As Integer = 1
    Public Const TEMP_Sphere As Integer = 2
    Public Const TEMP_Cylinder As Integer = 3
    Public Const TEMP_Torus As Integer = 4
    Public Const TEMP_Teapot As Integer = 5
    Public Const TEMP_File As Integer = 6

    Public Const TEMP_STR_NONE As String = ""
    Public Const TEMP_STR_Box As String = "Box"
    Public Const TEMP_STR_Cylinder As String = "Cylinder"
    Public Const TEMP_STR_Plate As String = "Plate"
    Public Const TEMP_STR_Sphere As String = "Sphere"
    Public Const TEMP_STR_Torus As String = "Torus"
    Public Const TEMP_STR_Teapot As String = "Teapot"
    Public Const TEMP_STR_File As String = "File"

    ''' <summary>
    ''' load_Model stores one of these in a part's tempModelType. It uses PICTURE for bmp, jpg and
    ''' png files, X for .x files, and MESH for any other extension.
    ''' </summary>
    Public Const TEMP_MODEL_TYPE_PICTURE As Integer = 0
    Public Const TEMP_MODEL_TYPE_MESH As Integer = 1
    Public Const TEMP_MODEL_TYPE_X As Integer = 2
    Public Const TEMP_MODEL_TYPE_OBJ As Integer = 3

    ''' <summary>
    ''' ini_save writes this as the auto-load file, but only while auto-load is switched on.
    ''' </summary>
    Public now_filename As String
    Public auto_load_file As String = ""

    Public sub_zoomW As Integer = 128
    Public sub_zoomH As Integer = 128
    Public isOpen_frm3d As Boolean = True
    Public save_f As Boolean = False

    ''' <summary>
    ''' Presentation parameters are built from _data.screenW and screenH, so ini_load must already
    ''' have run before the first call. Later calls reuse the existing device but reload the light
    ''' objects.
    ''' </summary>
    Public Sub _com_init(ByVal target As IntPtr)

        ' This block runs only while DD is Nothing. Repeat calls therefore skip building the
        ' parameters and recreating the axis and ground lines.
        If DD Is Nothing Then
            pp = get_PresentParameters()
            DD = New DX_3D(target, pp)
            mLine_create_xyzbuf2(New Microsoft.DirectX.Vector3(XYZ_LENGTH, XYZ_LENGTH, XYZ_LENGTH))
            mLine_Create_Ground()
        End If
        ' These render states are set on every call. CullMode None draws both faces of each
        ' triangle, and NormalizeNormals keeps lighting correct when world transforms scale the
        ' meshes.
        DD.dev.RenderState.CullMode = Cull.None
        DD.dev.RenderState.NormalizeNormals = True

        frmAnime_m.mAnime_init()

        Dim stream As System.IO.Stream = Nothing
        Try
            ' Any previous sprite and mesh are disposed before reloading, so repeated calls do not
            ' keep the old objects alive.
            If lightSpr IsNot Nothing Then
                lightSpr.dispose()
                lightSpr = Nothing
            End If
            If model_light_ya IsNot Nothing Then
                model_light_ya.Dispose()
                model_light_ya = Nothing
            End If

            'System.Reflection.Assembly取得
            Dim myAssembly As System.Reflection.Assembly = _
                System.Reflection.Assembly.GetExecutingAssembly()

            'リソースをStreamとして取得する
            stream = myAssembly.GetManifestResourceStream("EvviLor.ya.x")

            ' Creates the light sprite as a 96 by 96 cSprite on the device.
            lightSpr = New cSprite(DD.dev, 96, 96)
            model_light_ya = New cModelMesh
            ' The Managed pool lets Direct3D keep a system-memory copy of the mesh, so the mesh
            ' does not have to be rebuilt after a device reset.
            model_light_ya.mMesh = Mesh.FromStream(stream, MeshFlags.Managed, DD.dev)
            mSet_ExtendedMaterial(model_light_ya.exMatel, Color.Green, Color.DarkGreen, 128)
            mSet_ExtendedMaterial_Specular(model_light_ya.exMatel, 64)


        Catch ex As Exception
            ' On any failure both objects are set to Nothing and the exception is swallowed. Code
            ' that later draws the light must therefore cope with either object being Nothing.
            If lightSpr IsNot Nothing Then
                lightSpr.dispose()
                lightSpr = Nothing
            End If
            If model_light_ya IsNot Nothing Then
                model_light_ya.Dispose()
                model_light_ya = Nothing
            End If
        Finally
            ' The stream is checked for Nothing before disposing, because the resource lookup can
            ' return Nothing. It is closed here whether the load succeeded or failed.
            If stream IsNot Nothing Then
                stream.Dispose()
            End If
        End Try

        ' The back buffer surface is fetched again at the end of every call, after all device
        ' setup is done.
        DD.mainSurface = DD.dev.GetBackBuffer(0, 0, BackBufferType.Mono)
    End Sub
    ''' <summary>
    ''' Treats zoom as a percentage and rounds the Single result to the nearest Integer, with ties
    ''' going to even. For example, 200 at 150 gives 300, 5 at 50 gives 2.5, which rounds to 2, and
    ''' any negative result becomes 0.
    ''' </summary>
    Public Function getZoomValue(ByVal val As Integer, ByVal zoom As Single) As Integer
        Dim ret As Integer

        ret = val * zoom / 100
        If ret <= 0 Then
            ret = 0
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Writes every setting back under the same keys that ini_load reads, so the two methods must
    ''' be changed together.
    ''' </summary>
    Public Sub ini_save()

        '相対パスとして保存するために整形
        Dim data_rel As String = "\" + getRelativePath(_data.data_path, Application.StartupPath)
        Dim sozai_rel As String = "\" + getRelativePath(_data.sozai_path, Application.StartupPath)
        Dim model_rel As String = "\" + getRelativePath(_data.model_path, Application.StartupPath)
        Dim picOut_rel As String = "\" + getRelativePath(_data.picOut_path, Application.StartupPath)
        Dim animeVid_rel As String = "\" + getRelativePath(_data.animeVid_path, Application.StartupPath)
        Dim animeCsv_rel As String = "\" + getRelativePath(_data.animeCsv_path, Application.StartupPath)

        ini.setString(INI_KEY_DATA_PATH, data_rel)
        ini.setString(INI_KEY_SOZAI_PATH, sozai_rel)
        ini.setString(INI_KEY_MODEL_PATH, model_rel)
        ' The paint program path is stored exactly as given, not made relative.
        ini.setString(INI_KEY_PAINT_PATH, _data.paintSoft_path)
        ini.setString(INI_KEY_PICOUT_PATH, picOut_rel)
        ini.setString(INI_KEY_ANIMEVRI_PATH, animeVid_rel)
        ini.setString(INI_KEY_ANIMECSV_PATH, animeCsv_rel)
        ini.setString(INI_KEY_SCREEN_W, _data.screenW)
        ini.setString(INI_KEY_SCREEN_H, _data.screenH)
        ' Colours are stored as signed ARGB integers. Opaque red, for example, is written as
        ' -65536, and ini_load turns it back into a Color with Color.FromArgb.
        ini.setString(INI_KEY_LINE_C, _data.lineC.ToArgb)
        ini.setString(INI_KEY_BACK_C, _data.backC.ToArgb)
        ini.setString(INI_KEY_LIGHT_C, _data.lightC.ToArgb)
        ' Flags are written as "0" or "1". ini_load treats only "0" as off.
        If frmMain.getAutoUpdate = False Then
            ini.setString(INI_KEY_AUTO_UPDATE, "0")
        Else
            ini.setString(INI_KEY_AUTO_UPDATE, "1")
        End If
        ' The current file name is recorded only when auto-load is on. Otherwise the key is
        ' cleared, so a stale name is never reloaded.
        If frmMain.getAutotLoad = False Then
            ini.setString(INI_KEY_AUTO_LOAD, "0")
            ini.setString(INI_KEY_AUTO_LOAD_FILE, "")
        Else
            ini.setString(INI_KEY_AUTO_LOAD, "1")
            ini.setString(INI_KEY_AUTO_LOAD_FILE, now_filename)
        End If
        ' Integer and Boolean values are turned into text by implicit conversion. Booleans become
        ' "True" or "False", which ini_load reads back through CBool or by assignment.
        ini.setString(INI_KEY_LINE_VISIBLE, _data.LineVisible)
        ini.setString(INI_KEY_SOFTWARE_VERTEX, _data.SoftwareVertex)
        ini.setString(INI_KEY_XZ_LINE, _data.XZ_Line)
        ini.setString(INI_KEY_FRAME_MAX, _data.frame_max)
        ini.setString(INI_KEY_ANIME_END, _data.anime_endAction)

        ' The id lists come from frmAnimeOut_m as ready-made strings, and ini_load hands them back
        ' to it unchanged.
        Dim hid As String = frmAnimeOut_m.save_PosOut_Header_ID
        Dim pid As String = frmAnimeOut_m.save_PosOut_Parts_ID
        Dim did As String = frmAnimeOut_m.save_PosOut_Data_ID

        ini.setString(INI_KEY_ANIMEOUT_HEADER_ID, hid)
        ini.setString(INI_KEY_ANIMEOUT_PARTS_ID, pid)
        ini.setString(INI_KEY_ANIMEOUT_DATA_ID, did)
        ini.setString(INI_KEY_ANIMEOUT_ONELINE, frmAnimeOut_m.animeOut_OneLine)
        ini.setString(INI_KEY_ANIMEOUT_FRAME, frmAnimeOut_m.animeOut_Frame)
        ini.setString(INI_KEY_ANIMEOUT_NAME_OUT, frmAnimeOut_m.animeOut_Name_Out)
        ini.setString(INI_KEY_ANIMEOUT_HEADER_OUT, frmAnimeOut_m.animeOut_Header_Out)
        ini.setString(INI_KEY_ANIMEOUT_PARTS_OUT, frmAnimeOut_m.animeOut_Parts_Out)
        ini.setString(INI_KEY_ANIMEOUT_DATA_OUT, frmAnimeOut_m.animeOut_Data_Out)
        ini.setString(INI_KEY_ANIMEOUT_SECTION, frmAnimeOut_m.animeOut_Section)
        ini.setString(INI_KEY_ANIMEOUT_DECIMAL, frmAnimeOut_m.animeOut_DecimalPlace)
        ini.setString(INI_KEY_ANIMEOUT_ENCODE, frmAnimeOut_m.animeOut_Encode)

        ini.setString(INI_KEY_ANIME_MOUSE_MARKER, frmAnime_7_Mouse.mMouse_Marker)
        ini.setString(INI_KEY_ANIME_MOUSE_INTERVAL, frmAnime_7_Mouse.mMouse_Interval)
        ini.setString(INI_KEY_ANIMEOUT_ORIGIN, frmAnimeOut_m.animeOut_Origin)


    End Sub

    ''' <summary>
    ''' Either reads every setting from the file, or sets defaults and saves them when the file is
    ''' missing. After that, it always resets the light and camera angles and applies the line
    ''' visibility.
    ''' </summary>
    Public Sub ini_load()
        ' Resets the animation output settings before either branch runs. Each branch then
        ' overwrites the settings it handles.
        frmAnimeOut_m.animeOut_init()
        If ini.isFileExist Then

            '******ロード**********************************************************************
            '相対パスで記録してあるデータのパスに実行ファイルのパスを接続し絶対パスにする
            _data.data_path = Application.StartupPath + ini.getString(INI_KEY_DATA_PATH, "\データ")
            _data.sozai_path = Application.StartupPath + ini.getString(INI_KEY_SOZAI_PATH, DEF_SOZAI_FOLDER)
            _data.model_path = Application.StartupPath + ini.getString(INI_KEY_MODEL_PATH, DEF_MODEL_FOLDER)
            _data.paintSoft_path = ini.getString(INI_KEY_PAINT_PATH, _data.paintSoft_path)
            _data.picOut_path = Application.StartupPath + ini.getString(INI_KEY_PICOUT_PATH, "\データ")
            _data.animeVid_path = Application.StartupPath + ini.getString(INI_KEY_ANIMEVRI_PATH, "\パーツデータ出力")
            _data.animeCsv_path = Application.StartupPath + ini.getString(INI_KEY_ANIMECSV_PATH, "\パーツデータ出力")

            ' Integer.Parse throws on non-numeric text, and nothing in this method catches it. A
            ' hand-edited value that is not a number therefore stops the load.
            _data.screenW = Integer.Parse(ini.getString(INI_KEY_SCREEN_W, _data.screenW))
            _data.screenH = Integer.Parse(ini.getString(INI_KEY_SCREEN_H, _data.screenH))
            _data.lineC = Color.FromArgb(Integer.Parse(ini.getString(INI_KEY_LINE_C, _data.lineC.ToArgb)))
            _data.backC = Color.FromArgb(Integer.Parse(ini.getString(INI_KEY_BACK_C, _data.backC.ToArgb)))
            _data.lightC = Color.FromArgb(Integer.Parse(ini.getString(INI_KEY_LIGHT_C, _data.lightC.ToArgb)))

            ' Only the exact text "0" turns auto-update off. A missing key or any other value
            ' leaves it on.
            If ini.getString(INI_KEY_AUTO_UPDATE, "1") = "0" Then
                frmMain.setAutoUpdate(False)
            Else
                frmMain.setAutoUpdate(True)
            End If

            ' The file name is read first and cleared when auto-load is off. As a result,
            ' auto_load_file is non-empty only while auto-load is enabled.
            auto_load_file = ini.getString(INI_KEY_AUTO_LOAD_FILE, "")
            If ini.getString(INI_KEY_AUTO_LOAD, "0") = "0" Then
                frmMain.setAutoLoad(False)
                auto_load_file = ""
            Else
                frmMain.setAutoLoad(True)
            End If

            _data.LineVisible = Integer.Parse(ini.getString(INI_KEY_LINE_VISIBLE, _data.LineVisible))
            _data.SoftwareVertex = Integer.Parse(ini.getString(INI_KEY_SOFTWARE_VERTEX, _data.SoftwareVertex))
            _data.XZ_Line = Integer.Parse(ini.getString(INI_KEY_XZ_LINE, _data.XZ_Line))
            _data.frame_max = Integer.Parse(ini.getString(INI_KEY_FRAME_MAX, 10))
            _data.anime_endAction = Integer.Parse(ini.getString(INI_KEY_ANIME_END, 0))


            ' Keeps the stored size inside 1..4000 before it reaches the back buffer. For example,
            ' 5000 becomes 4000 and 0 becomes 1.
            If _data.screenW > WIDTH_MAX Then
                _data.screenW = WIDTH_MAX
            End If
            If _data.screenW < WIDTH_MIN Then
                _data.screenW = WIDTH_MIN
            End If

            If _data.screenH > HEIGHT_MAX Then
                _data.screenH = HEIGHT_MAX
            End If
            If _data.screenH < HEIGHT_MIN Then
                _data.screenH = HEIGHT_MIN
            End If




            Dim hid As String = ini.getString(INI_KEY_ANIMEOUT_HEADER_ID, "")
            Dim pid As String = ini.getString(INI_KEY_ANIMEOUT_PARTS_ID, "")
            Dim did As String = ini.getString(INI_KEY_ANIMEOUT_DATA_ID, "")

            frmAnimeOut_m.load_PosOut_Header_ID(hid)
            frmAnimeOut_m.load_PosOut_Parts_ID(pid)
            frmAnimeOut_m.load_PosOut_Data_ID(did)
            ' These settings are assigned straight from the stored strings. The default True is
            ' passed as text, so a missing key reads as "True".
            frmAnimeOut_m.animeOut_OneLine = ini.getString(INI_KEY_ANIMEOUT_ONELINE, True)
            frmAnimeOut_m.animeOut_Section = ini.getString(INI_KEY_ANIMEOUT_SECTION, True)
            frmAnimeOut_m.animeOut_Frame = ini.getString(INI_KEY_ANIMEOUT_FRAME, True)
            frmAnimeOut_m.animeOut_Header_Out = ini.getString(INI_KEY_ANIMEOUT_HEADER_OUT, True)
            frmAnimeOut_m.animeOut_Parts_Out = ini.getString(INI_KEY_ANIMEOUT_PARTS_OUT, True)
            frmAnimeOut_m.animeOut_Data_Out = ini.getString(INI_KEY_ANIMEOUT_DATA_OUT, True)
            frmAnimeOut_m.animeOut_Name_Out = CBool(ini.getString(INI_KEY_ANIMEOUT_NAME_OUT, True))
            frmAnimeOut_m.animeOut_DecimalPlace = Integer.Parse(ini.getString(INI_KEY_ANIMEOUT_DECIMAL, CInt(0)))
            frmAnimeOut_m.animeOut_Encode = CInt(ini.getString(INI_KEY_ANIMEOUT_ENCODE, CInt(0)))

            frmAnimeOut_m.animeOut_Origin = CInt(ini.getString(INI_KEY_ANIMEOUT_ORIGIN, CInt(0)))

            frmAnime_7_Mouse.mMouse_Marker = Integer.Parse(ini.getString(INI_KEY_ANIME_MOUSE_MARKER, 2))
            frmAnime_7_Mouse.mMouse_Interval = CInt(ini.getString(INI_KEY_ANIME_MOUSE_INTERVAL, 5))

        Else
            '******セーブ**********************************************************************

            _data.data_path = Application.StartupPath + "\データ"
            _data.sozai_path = Application.StartupPath + DEF_SOZAI_FOLDER
            _data.model_path = Application.StartupPath + DEF_MODEL_FOLDER
            _data.picOut_path = Application.StartupPath + "\データ"
            _data.animeVid_path = Application.StartupPath + "\パーツデータ出力"
            _data.animeCsv_path = Application.StartupPath + "\パーツデータ出力"
            _data.paintSoft_path = DEF_PAINT_FOLDER

            _data.screenW = DEF_WIDTH
            _data.screenH = DEF_HEIGHT
            _data.lineC = Color.Red
            Dim c As Color = Color.White
            ' Rebuilds white from its colour components with alpha forced to 255, so the
            ' background is stored fully opaque.
            _data.backC = Color.FromArgb(255, c.R, c.G, c.B)
            _data.lightC = Color.White
            frmMain.setAutoUpdate(True)
            frmMain.setAutoLoad(False)

            _data.LineVisible = LINE_MOVEONLY
            _data.SoftwareVertex = 0
            _data.XZ_Line = 1
            _data.frame_max = 10
            _data.anime_endAction = 0

            frmAnimeOut_m.setPosOut_Default_2D_header()
            frmAnimeOut_m.animeOut_OneLine = CBool(True)
            frmAnimeOut_m.animeOut_Section = CBool(True)
            frmAnimeOut_m.animeOut_Frame = CBool(False)

            frmAnimeOut_m.animeOut_Header_Out = CBool(True)
            frmAnimeOut_m.animeOut_Parts_Out = CBool(True)
            frmAnimeOut_m.animeOut_Data_Out = CBool(True)
            frmAnimeOut_m.animeOut_Name_Out = CBool(False)
            frmAnimeOut_m.animeOut_DecimalPlace = CInt(0)
            frmAnimeOut_m.animeOut_Encode = CInt(0)
            frmAnimeOut_m.animeOut_Origin = CInt(0)

            frmAnime_7_Mouse.mMouse_Marker = CInt(2)
            frmAnime_7_Mouse.mMouse_Interval = CInt(5)
            ini_save()
        End If

        ' Light and camera angles are not part of the config. They return to their defaults on
        ' every load.
        _data.light_AngleX = DEF_LIGHT_ANGLE_X
        _data.light_AngleY = DEF_LIGHT_ANGLE_Y

        _data.camera_AngleX = DEF_CAMERA_ANGLE_X
        _data.camera_AngleY = DEF_CAMERA_ANGLE_Y
        _data.camera_AngleZ = DEF_CAMERA_ANGLE_Z
        _data.camera_R = DEF_CAMERA_R

        frmMain.setWakuVisible(_data.LineVisible)
    End Sub

    ''' <summary>
    ''' Reads the whole file as UTF-16 little-endian text. Any failure, such as a missing file,
    ''' returns an empty string, so callers cannot tell a failure apart from an empty file.
    ''' </summary>
    Public Function data_read(ByVal path As String) As String
        Dim ret As String = ""
        Dim f As System.IO.StreamReader
        Try

            f = New System.IO.StreamReader(path, System.Text.Encoding.Unicode)

            ret = f.ReadToEnd()

            f.Close()
        Catch ex As Exception
            ret = ""
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Overwrites the file, rather than appending, using UTF-16 little-endian text. Returns True
    ''' only if the whole write and close succeed, and any exception gives False.
    ''' </summary>
    Public Function data_write(ByVal path As String, ByVal str As String) As Boolean
        Dim ret As Boolean = False
        Dim f As System.IO.StreamWriter
        Try

            f = New System.IO.StreamWriter(path, False, System.Text.Encoding.Unicode)

            f.Write(str)

            f.Close()

            ret = True
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Behaves like the overload above, but with a caller-chosen encoding.
    ''' </summary>
    Public Function data_write(ByVal path As String, ByVal str As String, ByVal encode As System.Text.Encoding) As Boolean
        Dim ret As Boolean = False
        Dim f As System.IO.StreamWriter
        Try

            f = New System.IO.StreamWriter(path, False, encode)

            f.Write(str)

            f.Close()

            ret = True
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' ファイルを開くダイアログで選択したファイルのパスを返す
    ''' </summary>
    ''' <param name="fullPath">デフォルトのフォルダパス</param>
    ''' <returns>選択したファイルのパス</returns>
    ''' <remarks></remarks>
    Public Function getFilePath_openDialog(ByVal fullPath As String, ByVal filter As String, Optional ByVal filename As String = "")
        ' Cancel returns an empty string. fullPath must be absolute, since New Uri throws on a
        ' relative or empty path.
        Dim fd As New OpenFileDialog
        Dim u As New System.Uri(fullPath)

        fd.InitialDirectory = u.LocalPath

        ' If filename is empty, the dialog's file box stays blank.
        If filename <> "" Then
            fd.FileName = filename
        End If
        fd.Filter = filter
        getFilePath_openDialog = If(fd.ShowDialog() = DialogResult.OK, fd.FileName, "")

        fd.Dispose()

    End Function

    ''' <summary>
    ''' Same rules as the open dialog: Cancel returns an empty string, and fullPath must be
    ''' absolute.
    ''' </summary>
    Public Function getFilePath_saveDialog(ByVal fullPath As String, ByVal filter As String, Optional ByVal filename As String = "")
        Dim fd As New SaveFileDialog
        Dim u As New System.Uri(fullPath)

        fd.InitialDirectory = u.LocalPath
        If filename <> "" Then
            fd.FileName = filename
        End If
        fd.Filter = filter
        getFilePath_saveDialog = If(fd.ShowDialog() = DialogResult.OK, fd.FileName, "")

        fd.Dispose()
    End Function


    ''' <summary>
    ''' フォルダパスを取得
    ''' </summary>
    ''' <param name="relativePath">相対パス</param>
    ''' <param name="owner">フォルダダイアログ表示の親フォームハンドル</param>
    ''' <returns>選択したフォルダパス</returns>
    Public Function getFolderPath_fromDialog(ByVal relativePath As String, ByVal owner As System.Windows.Forms.IWin32Window)
        Dim fd As New System.Windows.Forms.FolderBrowserDialog()
        Dim dpath As String
        ' An empty relativePath starts the dialog in the current working directory. Otherwise the
        ' path is taken as relative to the program folder.
        If relativePath = "" Then
            dpath = System.IO.Directory.GetCurrentDirectory()
        Else
            dpath = Application.StartupPath + relativePath
        End If

        Dim u As New System.Uri(dpath)

        fd.SelectedPath = u.LocalPath
        If fd.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            ' On OK, the chosen folder is returned in the same backslash-prefixed relative form
            ' that ini_save stores.
            getFolderPath_fromDialog = "\" + getRelativePath(fd.SelectedPath, Application.StartupPath)
        Else
            ' On Cancel, the input is returned unchanged, so the caller keeps its previous value.
            getFolderPath_fromDialog = relativePath
        End If


    End Function


    ''' <summary>
    ''' 相対パスを取得
    ''' </summary>
    ''' <param name="fullpath">対象絶対パス</param>
    ''' <param name="compare_path">比較の基準</param>
    ''' <returns>特定パスからの相対パス</returns>
    Public Function getRelativePath(ByVal fullpath As String, ByVal compare_path As String) As String
        Dim Root As String
        ' Both paths are given a trailing backslash so that Uri treats them as folders. Without
        ' it, MakeRelativeUri would resolve against the parent folder.
        If Right(compare_path, 1) = "\" Then
            Root = compare_path
        Else
            Root = compare_path + "\"
        End If

        Dim Target As String
        If Right(fullpath, 1) = "\" Then
            Target = fullpath
        Else
            Target = fullpath + "\"
        End If

        Dim u1 As New System.Uri(Root)
        Dim u2 As New System.Uri(Target)

        ' MakeRelativeUri escapes spaces and non-ASCII characters, so the result is unescaped and
        ' its slashes turned into backslashes. For example, base C:\App with target C:\App\data
        ' gives data\, a sibling folder gives ..\other\, and equal paths give an empty string.
        getRelativePath = System.Uri.UnescapeDataString(u1.MakeRelativeUri(u2).ToString()).Replace("/", "\")

    End Function
    ''' <summary>
    ''' 相対パスを取得
    ''' </summary>
    ''' <param name="fullpath">対象絶対パス</param>
    ''' <param name="compare_path">比較の基準</param>
    ''' <returns>特定パスからの相対パス</returns>
    Public Function getRelativeFilePath(ByVal fullpath As String, ByVal compare_path As String) As String
        Dim Root As String
        If Right(compare_path, 1) = "\" Then
            Root = compare_path
        Else
            Root = compare_path + "\"
        End If

        ' Unlike getRelativePath, the target gets no trailing backslash, so it stays a file. For
        ' example, base C:\App\models with target C:\App\models\a.x gives a.x.
        Dim Target As String = fullpath

        Dim u1 As New System.Uri(Root)
        Dim u2 As New System.Uri(Target)

        getRelativeFilePath = System.Uri.UnescapeDataString(u1.MakeRelativeUri(u2).ToString()).Replace("/", "\")

    End Function


    '======================================================================================================
    '====== Model ビジュアルデータで使用しているモデルの生成 =============================================
    '======================================================================================================
    Public Sub load_Model(ByVal id As Integer)

        ' A negative id does nothing. An id past the end of _data.data throws inside the Try and
        ' is reported by the general handler.
        If 0 <= id Then
            Try

                With _data.data(id)
                    ' Brightness and specular settings are kept in locals across the disposal and
                    ' written back. The part therefore keeps its previous values whatever the
                    ' disposal does to them.
                    Dim temp_brightness As Integer = .brightness
                    Dim temp_specular As Integer = .specular
                    Dim temp_specularSharpness As Integer = .specularSharpness

                    ' The old mesh and texture are released before a new one is built, so each
                    ' part owns at most one of each.
                    If Not .model Is Nothing Then
                        .model.Dispose()
                        .model = Nothing
                    End If

                    If Not .plateTexture Is Nothing Then
                        .plateTexture.dispose()
                        .plateTexture = Nothing
                    End If

                    .brightness = temp_brightness
                    .specular = temp_specular
                    .specularSharpness = temp_specularSharpness


                    ' Template names build a mesh directly from the part's arguments. Any other
                    ' non-empty name is treated as a file, and an empty name leaves the part with
                    ' no model.
                    Select Case .FileName


                        Case TEMP_STR_Box
                            .model = New cModelMesh
                            ' For Mesh.Box, args1 to args3 are width, height and depth.
                            .model.mMesh = Mesh.Box(DD.dev, .args1, .args2, .args3)


                        Case TEMP_STR_Cylinder
                            .model = New cModelMesh
                            ' For Mesh.Cylinder, the arguments are the two radii, the length and
                            ' the slice count, with a single stack.
                            .model.mMesh = Mesh.Cylinder(DD.dev, .args1, .args2, .args3, .args4, 1)


                        Case TEMP_STR_Plate
                            .model = New cModelMesh
                            ' For Mesh.Polygon, args1 is the side length and args2 is the number
                            ' of sides.
                            .model.mMesh = Mesh.Polygon(DD.dev, .args1, .args2)


                        Case TEMP_STR_Sphere
                            .model = New cModelMesh
                            ' For Mesh.Sphere, the arguments are the radius, slices and stacks.
                            .model.mMesh = Mesh.Sphere(DD.dev, .args1, .args2, .args3)


                        Case TEMP_STR_Torus
                            .model = New cModelMesh
                            ' For Mesh.Torus, the arguments are the inner radius, outer radius,
                            ' sides and rings.
                            .model.mMesh = Mesh.Torus(DD.dev, .args1, .args2, .args3, .args4)


                        Case TEMP_STR_Teapot
                            .model = New cModelMesh
                            .model.mMesh = Mesh.Teapot(DD.dev)

                        Case Else

                            If .FileName <> "" Then
                                Dim fpath As String
                                fpath = _data.model_path + "\" + .FileName


                                ' A FileName that exists as given, either absolute or relative to
                                ' the working directory, is used directly. Otherwise it is looked
                                ' up in the model folder.
                                If System.IO.File.Exists(.FileName) Then
                                    fpath = .FileName
                                Else
                                    fpath = _data.model_path + "\" + .FileName
                                End If

                                Dim filetype As String = mFile_GetFileExtention(fpath)
                                ' Set before the extension check. The picture branch tests
                                ' PartsType again, because load_Picture may change it.
                                .PartsType = TYPE_3D
                                Select Case filetype
                                    Case EXT_BMP, EXT_JPG, EXT_PNG
                                        .tempModelType = TEMP_MODEL_TYPE_PICTURE

                                        ' load_Picture is given the stored FileName, not the
                                        ' resolved fpath.
                                        frmMain.load_Picture(id, .FileName)

                                        If .PartsType <> TYPE_TEXT Then
                                            ' The plate is built only when the part is not text,
                                            ' so a text part gets no plate texture. args1 is
                                            ' reused as the alpha reference value.
                                            .plateTexture = New cPlateTexture(DD.dev, .bmp, New Size(1, 1))
                                            .changeTexDiv()
                                            .plateTexture.ReferenceAlpha = .args1

                                        End If

                                    Case EXT_X
                                        .tempModelType = TEMP_MODEL_TYPE_X
                                        .model = New cModelMesh
                                        ' If the .x file cannot be loaded, a message is shown, but
                                        ' the empty cModelMesh stays assigned to the part.
                                        If .model.fromFile(DD.dev, fpath) = False Then
                                            MsgBox("非対応の形式です")
                                        End If


                                    ' Any other extension shows the unsupported-format message and
                                    ' leaves the part without a model.
                                    Case Else
                                        .tempModelType = TEMP_MODEL_TYPE_MESH
                                        MsgBox("非対応の形式です")


                                End Select
                            End If

                    End Select

                End With

            Catch ex4 As Microsoft.DirectX.Direct3D.InvalidCallException
                ' Catch clauses are tried in order. The specific Direct3D and memory exceptions
                ' must therefore stay ahead of the general Exception handler, or they would never
                ' be reached.
                MsgBox("無効なパラメータが入力されました")

            Catch ex3 As OutOfMemoryException
                MsgBox("メモリが不足しています")

            Catch ex2 As Microsoft.DirectX.Direct3D.OutOfVideoMemoryException
                MsgBox("グラフィックメモリが不足しています")

            Catch ex As Exception
                MsgBox("3Dモデル作成時にエラーが発生しました")

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reapplies each material with its own diffuse colour and the new brightness. A Nothing array
    ''' is skipped.
    ''' </summary>
    Public Sub setBrightness(ByRef exMatels() As Direct3D.ExtendedMaterial, ByVal brightness As Integer)
        If Not exMatels Is Nothing Then
            For a As Integer = 0 To exMatels.Length - 1
                mSet_ExtendedMaterial(exMatels(a), exMatels(a).Material3D.Diffuse, brightness)
            Next
        End If

    End Sub

    '======================================================================================================
    '====== getA 0以下を0に 255以上を255に 他はそのまま    ===============================================
    '======================================================================================================
    Public Function getA(ByVal a As Integer) As Integer
        Dim ret As Integer
        ret = a
        If ret > 255 Then ret = 255
        If ret < 0 Then ret = 0
        getA = ret
    End Function

    '======================================================================================================
    '====== get角度　360以内の角度を得る =================================================================
    '======================================================================================================
    Public Function getAngle(ByVal val As Single) As Single

        ' VB Mod keeps the sign of the dividend, so negative results are shifted up by 360. For
        ' example, -30 becomes 330 and 725 becomes 5, giving a result in 0 up to, but not
        ' including, 360.
        getAngle = val Mod 360
        If getAngle < 0 Then
            getAngle += 360
        End If

    End Function

    Public Function getAngle_Radian(ByVal val As Single) As Single

        ' Same method as getAngle, using Rad360 as the period instead of 360.
        getAngle_Radian = val Mod Rad360
        If getAngle_Radian < 0 Then
            getAngle_Radian += Rad360
        End If

    End Function

    '======================================================================================================
    '====== 終了処理 ====================================================================================
    '======================================================================================================
    Public Sub dispose_data()
        ' Every part is disposed before the array is dropped. After this, _data.data is Nothing,
        ' so code that reads it must check for Nothing first.
        If _data.data Is Nothing = False Then
            For a As Integer = 0 To _data.data.Length - 1
                _data.data(a).Dispose()
            Next
            _data.data = Nothing
        End If

        ' The draw order list is cleared along with the parts, and the animation data is released
        ' afterwards.
        _data.drawPriority = Nothing

        frmAnime_m.dispose_anime()

    End Sub

    Public Sub dispose_com()

        ' Part data goes first, then the objects created in _com_init. Each object is set to
        ' Nothing after disposal, so a second call does nothing.
        dispose_data()

        ' After this line ini is Nothing, so ini_save and ini_load can no longer be used.
        ini = Nothing
        If lightSpr Is Nothing = False Then
            lightSpr.dispose()
            lightSpr = Nothing
        End If
        If lightSurface Is Nothing = False Then
            lightSurface.Dispose()
            lightSurface = Nothing
        End If
        If Not model_light_ya Is Nothing Then
            model_light_ya.Dispose()
            model_light_ya = Nothing
        End If


    End Sub

    '======================================================================================================
    '====== PresentParameters  ==========================================================================
    '======================================================================================================
    Public pp As Direct3D.PresentParameters


    ''' <summary>
    ''' _com_init creates lightSpr and model_light_ya, and dispose_com releases them. Both are
    ''' Nothing if loading failed in _com_init.
    ''' </summary>
    Public lightSpr As cSprite
    Public lightSurface As Microsoft.DirectX.Direct3D.Surface
    Public model_light_ya As cModelMesh

    ''' <summary>
    ''' Builds windowed parameters with a single 32-bit ARGB back buffer and a 24-bit depth buffer
    ''' with 8-bit stencil. The back buffer size is _data.screenW by screenH, which ini_load keeps
    ''' within 1..4000.
    ''' </summary>
    Public Function get_PresentParameters() As Direct3D.PresentParameters
        Dim ret As New Direct3D.PresentParameters

        With ret
            .EnableAutoDepthStencil = True
            .AutoDepthStencilFormat = DepthFormat.D24S8
            .BackBufferCount = 1
            .BackBufferFormat = Direct3D.Format.A8R8G8B8
            .BackBufferWidth = _data.screenW
            .BackBufferHeight = _data.screenH
            .MultiSample = MultiSampleType.None
            .MultiSampleQuality = 0
            .SwapEffect = SwapEffect.Discard
            .Windowed = True

            ' Windowed Direct3D devices require a refresh rate of 0, so 60 is used only in the
            ' full-screen case.
            If .Windowed Then
                .FullScreenRefreshRateInHz = 0
            Else
                .FullScreenRefreshRateInHz = 60
            End If

        End With

        Return ret

    End Function

    '2010.9.15
    Public Sub setTimerEnable(ByVal b As Boolean)
        '2010/9/15変更
        frmMain.tickDraw.Enabled = b
        ' The draw timer always follows b. The reload timer follows b only while auto-update is
        ' on; when auto-update is off it can be stopped here but never started. For example, b =
        ' True with auto-update off leaves reload unchanged.
        If frmMain.getAutoUpdate = True Then
            frmMain.tickReload.Enabled = b
        Else
            If b = False Then
                frmMain.tickReload.Enabled = b
            End If
        End If

    End Sub

    '2010.9.15
    Public Sub setTimerEnable_Anime(ByVal b As Boolean)
        '2010/9/15変更
        frmAnime.tickAnime.Enabled = b
    End Sub

    ''' <summary>
    ''' Clamps value in place through ByRef. If min is greater than max, max wins because it is
    ''' checked last. For example, min 10, max 5 and value 7 gives 10, then 5.
    ''' </summary>
    Public Sub setMaxMin(ByRef value As Integer, ByVal min As Integer, ByVal max As Integer)
        If value < min Then
            value = min
        End If
        If value > max Then
            value = max
        End If
    End Sub

    '======================================================================================================
    '====== isLoaded ロード済みかどうか =================================================================
    '======================================================================================================
    Public Function isLoaded(ByVal str As String) As Boolean
        ' Compares each open form's Name exactly with str and stops at the first match. It returns
        ' False when no open form has that name.
        Dim ret As Boolean = False
        For Each f As Form In My.Application.OpenForms
            If f.Name = str Then
                ret = True
                Exit For
            End If
        Next
        Return ret
    End Function

    '======================================================================================================
    '====== setEnable フォームの有効・無効を設定 =========================================================
    '======================================================================================================
    Public Sub setEnable(ByVal f As Form, ByVal b As Boolean)
        ' Disabling a form also blocks input to all of its child controls.
        f.Enabled = b
    End Sub

    '======================================================================================================
    '====== close フォームを閉じる =======================================================================
    '======================================================================================================
    Public Sub close_Form(ByVal f As Form)
        ' Form.Close raises the form's closing events, and a handler can cancel the close there.
        f.Close()
    End Sub

End Module
