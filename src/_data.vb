' Holds the program's shared state: folder paths, scene settings such as screen size, colours and
' light and camera angles, the array of parts, and the animation timing values. Each part is an
' stData value whose base position, angle and zoom are combined with its per-animation offsets
' (the _hosei_anime fields) to give sizes and D3Trans transforms for sprites, plate textures and
' model meshes. data_save writes a version marker, the scene settings, every part and, when
' frmAnime_m.anime exists, an animation section into one comma-separated text, then hands it to
' _com.data_write. Small helpers convert between Boolean and 0/1 forms, build a FontStyle, and
' read split fields with a running index.
Imports Microsoft.DirectX

Module _data
    Public sozai_path As String = "" '素材パス
    Public data_path As String = "" '操作データパス
    Public model_path As String = "\3Dモデル" '3Dモデルフォルダ
    Public paintSoft_path As String = "" 'お絵かきソフトのパス
    Public animeVid_path As String = "\パーツデータ出力" 'アニメーション動画書き込みパス
    Public animeCsv_path As String = "\パーツデータ出力" 'アニメーションCSV書き込みパス
    Public picOut_path As String = "\データ" '切出した画像のパス

    ''' <summary>
    ''' Written as the first two values of the settings line by data_save.
    ''' </summary>
    Public screenW, screenH As Integer
    Public drawPriority() As Integer
    Public backC As Color
    Public lineC As Color
    Public lightC As Color
    Public light_AngleX As Single
    Public light_AngleY As Single
    Public LineVisible As Integer
    Public SoftwareVertex As Integer
    Public XZ_Line As Integer
    Public camera_AngleX As Single
    Public camera_AngleY As Single
    Public camera_AngleZ As Single
    Public camera_R As Single

    ''' <summary>
    ''' stData is a value type, so assigning it copies the fields, but the Bitmap, cSprite,
    ''' cPlateTexture and cModelMesh fields still point to the same objects; clone and Dispose exist
    ''' to manage that sharing.
    ''' </summary>
    Public Structure stData
        Public PartsType As Integer
        Public Name, FileName As String
        Public X, Y, Z As Single
        Public AngleX, AngleY, AngleZ As Single
        Public ZoomX, ZoomY, ZoomZ As Single
        Public Priority As Integer
        Public bmp As Bitmap
        Public bmp_src As Bitmap
        Public spr As cSprite
        Public plateTexture As cPlateTexture
        Public model As cModelMesh
        Public A As Byte
        Public chkMainColor As Boolean
        Public MainColor As Color
        Public chkDrawColor As Boolean
        Public DrawColor As Color
        Public chkTransparent As Boolean
        Public Transparent As Color
        Public FontName As String
        Public FontSize As Single
        Public FontST As FontStyle
        Public args1 As Single
        Public args2 As Single
        Public args3 As Single
        Public args4 As Single
        Public brightness As Integer
        Public specular As Integer
        Public specularSharpness As Integer
        Public texture_file As String
        Public Filter As Integer
        Public DrawType As Integer
        Public Turn As Integer
        Public Mask As Integer
        Public UpdateTime As String
        Public visible As Integer
        Public DivW, DivH, DivNo As Integer
        Public Memo As String
        Public tempModelType As Integer
        Public X_hosei_anime, Y_hosei_anime, Z_hosei_anime As Single
        Public angX_hosei_anime, angY_hosei_anime, angZ_hosei_anime As Single
        Public scaleX_hosei_anime, scaleY_hosei_anime, scaleZ_hosei_anime As Single
        Public particle_f As Boolean
        ''' <summary>
        ''' A value made with Dim and no New has every field zero or Nothing (ZoomX 0, DivW 0,
        ''' visible 0), so parts should be created through this constructor; Memo is not set here
        ''' and stays Nothing.
        ''' </summary>
        Public Sub New(ByVal _name As String)
            FileName = ""
            Name = _name
            UpdateTime = ""
            PartsType = TYPE_NONE
            X = 0
            Y = 0
            Z = 0
            AngleX = 0
            AngleY = 0
            AngleZ = 0
            ' Zoom is in percent: the getTrans functions divide by 100, so 100 gives a scale of
            ' 1.0.
            ZoomX = 100
            ZoomY = 100
            ZoomZ = 100
            Priority = 0
            bmp = Nothing
            bmp_src = Nothing
            spr = Nothing
            plateTexture = Nothing
            model = Nothing
            ' Full opacity; getDrawcolor uses A as the alpha of the draw colour.
            A = 255
            chkMainColor = False
            MainColor = Color.Black
            chkDrawColor = False
            DrawColor = Color.White
            chkTransparent = False
            Transparent = Color.White
            FontName = "ＭＳ　ゴシック"
            FontSize = 12
            FontST = FontStyle.Regular
            args1 = 0
            args2 = 0
            args3 = 0
            args4 = 0
            brightness = DEF_BRIGHTNESS
            specular = 0 '0~100
            specularSharpness = DEF_SPECULAR_SHARPNESS '0~100
            texture_file = ""
            Filter = 0
            DrawType = 0
            Turn = 0
            Mask = 0
            visible = 1
            ' One column and one row means a single cell, so getDivMax is 0 and the size functions
            ' do not shrink the image; these are divisors and must stay at least 1.
            DivW = 1
            DivH = 1
            DivNo = 0
            tempModelType = 1
            X_hosei_anime = 0
            Y_hosei_anime = 0
            Z_hosei_anime = 0
            angX_hosei_anime = 0
            angY_hosei_anime = 0
            angZ_hosei_anime = 0
            scaleX_hosei_anime = 0
            scaleY_hosei_anime = 0
            scaleZ_hosei_anime = 0
            particle_f = False
        End Sub
        ''' <summary>
        ''' Copies every field into a new value. With anime_f False the model is cloned and the
        ''' bitmaps, sprite and plate texture are left Nothing, so the copy shares no resources with
        ''' the original and they must be rebuilt; with anime_f True all of them are shared, so
        ''' disposing one copy also disposes the other's objects.
        ''' </summary>
        Public Function clone(Optional ByVal anime_f As Boolean = False) As stData
            With Me
                Dim tmp As stData
                tmp.PartsType = .PartsType
                tmp.Name = .Name
                tmp.FileName = .FileName
                tmp.X = .X
                tmp.Y = .Y
                tmp.Z = .Z
                tmp.AngleX = .AngleX
                tmp.AngleY = .AngleY
                tmp.AngleZ = .AngleZ
                tmp.ZoomX = .ZoomX
                tmp.ZoomY = .ZoomY
                tmp.ZoomZ = .ZoomZ
                tmp.Priority = .Priority
                tmp.A = .A
                tmp.chkMainColor = .chkMainColor
                tmp.MainColor = .MainColor
                tmp.chkDrawColor = .chkDrawColor
                tmp.DrawColor = .DrawColor
                tmp.chkTransparent = .chkTransparent
                tmp.Transparent = .Transparent
                tmp.FontName = .FontName
                tmp.FontSize = .FontSize
                tmp.FontST = .FontST
                tmp.Filter = .Filter
                tmp.DrawType = .DrawType
                tmp.Turn = .Turn
                tmp.Mask = .Mask
                tmp.args1 = .args1
                tmp.args2 = .args2
                tmp.args3 = .args3
                tmp.args4 = .args4
                tmp.brightness = .brightness
                tmp.specular = .specular
                tmp.specularSharpness = .specularSharpness
                tmp.texture_file = .texture_file

                ' A Nothing model stays Nothing in either mode, so clone never calls clone on a
                ' missing model.
                If .model Is Nothing Then
                    tmp.model = Nothing
                Else
                    If anime_f = False Then
                        tmp.model = .model.clone
                    Else
                        tmp.model = .model
                    End If
                End If
                tmp.UpdateTime = .UpdateTime
                ' The shared resources are copied by reference only in animation mode; otherwise
                ' the copy starts without drawable objects.
                If anime_f = False Then
                    tmp.spr = Nothing
                    tmp.bmp = Nothing
                    tmp.bmp_src = Nothing
                    tmp.plateTexture = Nothing
                Else
                    tmp.spr = .spr
                    tmp.bmp = .bmp
                    tmp.bmp_src = .bmp_src
                    tmp.plateTexture = .plateTexture
                End If

                tmp.visible = .visible
                tmp.DivW = .DivW
                tmp.DivH = .DivH
                tmp.DivNo = .DivNo
                tmp.X_hosei_anime = .X_hosei_anime
                tmp.Y_hosei_anime = .Y_hosei_anime
                tmp.Z_hosei_anime = .Z_hosei_anime
                tmp.angX_hosei_anime = .angX_hosei_anime
                tmp.angY_hosei_anime = .angY_hosei_anime
                tmp.angZ_hosei_anime = .angZ_hosei_anime
                tmp.scaleX_hosei_anime = .scaleX_hosei_anime
                tmp.scaleY_hosei_anime = .scaleY_hosei_anime
                tmp.scaleZ_hosei_anime = .scaleZ_hosei_anime
                tmp.particle_f = .particle_f
                tmp.Memo = .Memo
                tmp.tempModelType = .tempModelType
                clone = tmp
            End With
        End Function
        ''' <summary>
        ''' Disposes each owned object and sets its field to Nothing, so a second call does nothing
        ''' more. Because stData is a structure, call it on the array element itself
        ''' (data(i).Dispose()) so the stored fields are cleared; on a copy, the objects are
        ''' disposed but the stored element still refers to them.
        ''' </summary>
        Public Sub Dispose()
            With Me
                If .bmp IsNot Nothing Then
                    .bmp.Dispose()
                    .bmp = Nothing
                End If
                If .bmp_src IsNot Nothing Then
                    .bmp_src.Dispose()
                    .bmp_src = Nothing
                End If
                If .model IsNot Nothing Then
                    .model.Dispose()
                    .model = Nothing
                End If
                If .spr IsNot Nothing Then
                    .spr.dispose()
                    .spr = Nothing
                End If
                If .plateTexture IsNot Nothing Then
                    .plateTexture.dispose()
                    .plateTexture = Nothing
                End If
                ' An empty FileName is left behind after the resources are released.
                .FileName = ""
            End With
        End Sub
        ''' <summary>
        ''' Size of one cell of the image: the source width and height are passed to getZoomValue
        ''' with the effective zoom (base plus animation offset), then divided by DivW or DivH. The
        ''' results are stored in Integer fields, so they are rounded, unlike getWidth and getHeight
        ''' which return Single. With no source bitmap the size is 0 by 0.
        ''' </summary>
        Public Function getZoomSize() As Size
            getZoomSize = New Size()
            With Me
                If .bmp_src Is Nothing Then
                    getZoomSize.Width = 0
                    getZoomSize.Height = 0
                Else
                    getZoomSize.Width = _com.getZoomValue(.bmp_src.Width, .ZoomX + .scaleX_hosei_anime) / .DivW
                    getZoomSize.Height = _com.getZoomValue(.bmp_src.Height, .ZoomY + .scaleY_hosei_anime) / .DivH
                End If
            End With
        End Function
        Public Function getWidth() As Single
            With Me
                If .bmp_src Is Nothing Then
                    getWidth = 0

                Else
                    getWidth = _com.getZoomValue(.bmp_src.Width, .ZoomX + .scaleX_hosei_anime) / .DivW
                End If
            End With
        End Function
        Public Function getHeight() As Single
            With Me
                If .bmp_src Is Nothing Then
                    getHeight = 0

                Else
                    getHeight = _com.getZoomValue(.bmp_src.Height, .ZoomY + .scaleY_hosei_anime) / .DivH
                End If
            End With
        End Function
        ''' <summary>
        ''' Highest valid zero-based cell index; for DivW 4 and DivH 2 it is 7.
        ''' </summary>
        Public Function getDivMax() As Integer
            With Me
                getDivMax = (.DivW * .DivH) - 1
            End With
        End Function
        ''' <summary>
        ''' Pushes the current DivW and DivH into the sprite texture for picture and text parts, or
        ''' into the plate texture for 3D parts, whose vertex buffer is rebuilt for the new
        ''' division. The matching object must already exist. Afterwards DivNo is reset to 0 if it
        ''' is past the last cell, e.g. DivNo 5 with a new 2 by 2 division (max 3) becomes 0.
        ''' </summary>
        Public Sub changeTexDiv()
            With Me
                If .PartsType = TYPE_PICTURE Then
                    .spr.tex.setDiv(.DivW, .DivH)

                ElseIf .PartsType = TYPE_TEXT Then
                    .spr.tex.setDiv(.DivW, .DivH)

                ElseIf .PartsType = TYPE_3D Then
                    .plateTexture.change_Div(.DivW, .DivH)
                    .plateTexture.create_Vbuf()

                End If
                Dim divmax As Integer
                divmax = .getDivMax
                If .DivNo > divmax Then
                    .DivNo = 0
                End If
            End With
        End Sub
        ''' <summary>
        ''' Effective position used for drawing: the stored value plus the animation offset; getY
        ''' and getZ work the same way.
        ''' </summary>
        Public Function getX() As Single
            With Me
                getX = .X + .X_hosei_anime
            End With
        End Function
        Public Function getY() As Single
            With Me
                getY = .Y + .Y_hosei_anime
            End With
        End Function
        Public Function getZ() As Single
            With Me
                getZ = .Z + .Z_hosei_anime
            End With
        End Function
        ''' <summary>
        ''' Applies diffuse colour, brightness, specular and specular sharpness to the model's
        ''' extended materials. The diffuse is DrawColor only when chkDrawColor is set, otherwise
        ''' white. Does nothing when there is no model.
        ''' </summary>
        Public Sub setMaterial()
            With Me
                If .model IsNot Nothing Then
                    If .chkDrawColor = True Then
                        mMaterial.mSet_ExtendedMaterial_Diffuse(.model.exMatel, .DrawColor)
                    Else
                        mMaterial.mSet_ExtendedMaterial_Diffuse(.model.exMatel, Color.White)
                    End If
                    mMaterial.mSet_ExtendedMaterial_Brightness(.model.exMatel, .brightness)
                    mMaterial.mSet_ExtendedMaterial_Specular(.model.exMatel, .specular)
                    mMaterial.mSet_ExtendedMaterial_SpecularSharpness(.model.exMatel, .specularSharpness)
                End If
            End With
        End Sub
        ''' <summary>
        ''' Alpha always comes from A; RGB comes from DrawColor only when chkDrawColor is set, so A
        ''' 128 with the box unchecked gives (128, 255, 255, 255).
        ''' </summary>
        Public Function getDrawcolor() As Color
            With Me
                If .chkDrawColor = True Then
                    getDrawcolor = Color.FromArgb(.A, .DrawColor.R, .DrawColor.G, .DrawColor.B)
                Else
                    getDrawcolor = Color.FromArgb(.A, 255, 255, 255)
                End If

            End With
        End Function
        ''' <summary>
        ''' Copies this part's draw settings onto the sprite just before drawing; spr must not be
        ''' Nothing. DivW and DivH are assigned directly here, while changeTexDiv is the path that
        ''' calls setDiv.
        ''' </summary>
        Public Sub prepare_DrawSpr()
            With Me
                .spr.DrawType = .DrawType
                .spr.Turn = .Turn
                .spr.Mask = .Mask
                .spr.tex.DivNo = .DivNo
                .spr.tex.DivW = .DivW
                .spr.tex.DivH = .DivH
            End With
        End Sub
        ''' <summary>
        ''' Only the current cell and mask are copied; the plate texture's division is set earlier
        ''' by changeTexDiv.
        ''' </summary>
        Public Sub prepare_DrawPlateTexture()
            With Me
                .plateTexture.tex.DivNo = .DivNo
                .plateTexture.Mask = .Mask
            End With
        End Sub
        ''' <summary>
        ''' Sets the material and then the transform; model must exist, because setMaterial skips a
        ''' missing model but the next line does not.
        ''' </summary>
        Public Sub prepare_DrawModel()
            With Me
                .setMaterial()
                .model.Trans = getTrans_ModelMesh()
            End With
        End Sub
        ''' <summary>
        ''' Same as prepare_DrawModel, but the transform includes the particle's offsets from p.
        ''' </summary>
        Public Sub prepare_DrawModel_Particle(ByRef p As frmAnime_m.stTYPE_PARTICLE_DATA)
            With Me
                .setMaterial()
                .model.Trans = .getTrans_ModelMesh_Particle(p)
            End With
        End Sub
        ''' <summary>
        ''' Builds the base transform as getTrans_ModelMesh does, then adds the particle's position
        ''' and angle in place and multiplies each scale axis by the particle's scale. Example:
        ''' ZoomX 200 with no offset gives 2.0, and p_scale.X 0.5 makes it 1.0.
        ''' </summary>
        Public Function getTrans_ModelMesh_Particle(ByRef p As frmAnime_m.stTYPE_PARTICLE_DATA) As D3Trans
            With Me
                Dim pos As New Vector3(.X + .X_hosei_anime, .Y + .Y_hosei_anime, .Z + .Z_hosei_anime)
                Dim ang As New Vector3(.AngleX + .angX_hosei_anime, .AngleY + .angY_hosei_anime, .AngleZ + .angZ_hosei_anime)
                Dim sc As New Vector3((.ZoomX + .scaleX_hosei_anime) / 100, (.ZoomY + .scaleY_hosei_anime) / 100, (.ZoomZ + .scaleZ_hosei_anime) / 100)
                pos.Add(p.p_pos)
                ang.Add(p.p_angle)
                sc.X *= p.p_scale.X
                sc.Y *= p.p_scale.Y
                sc.Z *= p.p_scale.Z
                getTrans_ModelMesh_Particle = New D3Trans(pos, ang, sc)
                ' A negative factor is clamped to 0, so an axis whose zoom plus offset goes below
                ' 0 collapses instead of being passed on negative.
                If getTrans_ModelMesh_Particle.Scale.X < 0 Then getTrans_ModelMesh_Particle.Scale.X = 0
                If getTrans_ModelMesh_Particle.Scale.Y < 0 Then getTrans_ModelMesh_Particle.Scale.Y = 0
                If getTrans_ModelMesh_Particle.Scale.Z < 0 Then getTrans_ModelMesh_Particle.Scale.Z = 0
            End With
        End Function
        ''' <summary>
        ''' Effective position and angle are base plus animation offset; scale is (zoom plus offset)
        ''' divided by 100, e.g. ZoomX 100 with scaleX_hosei_anime -30 gives 0.7, and anything below
        ''' 0 becomes 0.
        ''' </summary>
        Public Function getTrans_ModelMesh() As D3Trans
            With Me
                Dim pos As New Vector3(.X + .X_hosei_anime, .Y + .Y_hosei_anime, .Z + .Z_hosei_anime)
                Dim ang As New Vector3(.AngleX + .angX_hosei_anime, .AngleY + .angY_hosei_anime, .AngleZ + .angZ_hosei_anime)
                Dim sc As New Vector3((.ZoomX + .scaleX_hosei_anime) / 100, (.ZoomY + .scaleY_hosei_anime) / 100, (.ZoomZ + .scaleZ_hosei_anime) / 100)
                getTrans_ModelMesh = New D3Trans(pos, ang, sc)
                If getTrans_ModelMesh.Scale.X < 0 Then getTrans_ModelMesh.Scale.X = 0
                If getTrans_ModelMesh.Scale.Y < 0 Then getTrans_ModelMesh.Scale.Y = 0
                If getTrans_ModelMesh.Scale.Z < 0 Then getTrans_ModelMesh.Scale.Z = 0
            End With
        End Function
        ''' <summary>
        ''' Same transform as getTrans_ModelMesh with every scale axis doubled, so ZoomX 100 gives
        ''' 2.0; the doubling comes after the clamp, so 0 stays 0.
        ''' </summary>
        Public Function getTrans_ModelObj() As D3Trans
            getTrans_ModelObj = getTrans_ModelMesh()
            getTrans_ModelObj.Scale *= 2.0F
        End Function
        ''' <summary>
        ''' Uses the same position, angle, scale and clamping as getTrans_ModelMesh.
        ''' </summary>
        Public Function getTrans_PlateTexture() As D3Trans
            With Me
                Dim pos As New Vector3(.X + .X_hosei_anime, .Y + .Y_hosei_anime, .Z + .Z_hosei_anime)
                Dim ang As New Vector3(.AngleX + .angX_hosei_anime, .AngleY + .angY_hosei_anime, .AngleZ + .angZ_hosei_anime)
                Dim sc As New Vector3((.ZoomX + .scaleX_hosei_anime) / 100, (.ZoomY + .scaleY_hosei_anime) / 100, (.ZoomZ + .scaleZ_hosei_anime) / 100)
                getTrans_PlateTexture = New D3Trans(pos, ang, sc)
                If getTrans_PlateTexture.Scale.X < 0 Then getTrans_PlateTexture.Scale.X = 0
                If getTrans_PlateTexture.Scale.Y < 0 Then getTrans_PlateTexture.Scale.Y = 0
                If getTrans_PlateTexture.Scale.Z < 0 Then getTrans_PlateTexture.Scale.Z = 0
            End With
        End Function
        ''' <summary>
        ''' Unlike the model particle version, the particle's scale is added to the part's scale
        ''' rather than multiplied: ZoomX 100 (1.0) plus p_scale.X 0.5 gives 1.5.
        ''' </summary>
        Public Function getTrans_PlateTexture_Particle(ByRef p As frmAnime_m.stTYPE_PARTICLE_DATA) As D3Trans
            With Me
                getTrans_PlateTexture_Particle = New D3Trans()
                Dim pos As New Vector3(.X + .X_hosei_anime, .Y + .Y_hosei_anime, .Z + .Z_hosei_anime)
                Dim ang As New Vector3(.AngleX + .angX_hosei_anime, .AngleY + .angY_hosei_anime, .AngleZ + .angZ_hosei_anime)
                Dim sc As New Vector3((.ZoomX + .scaleX_hosei_anime) / 100, (.ZoomY + .scaleY_hosei_anime) / 100, (.ZoomZ + .scaleZ_hosei_anime) / 100)
                pos.Add(p.p_pos)
                ang.Add(p.p_angle)
                sc.Add(p.p_scale)
                getTrans_PlateTexture_Particle = New D3Trans(pos, ang, sc)
                If getTrans_PlateTexture_Particle.Scale.X < 0 Then getTrans_PlateTexture_Particle.Scale.X = 0
                If getTrans_PlateTexture_Particle.Scale.Y < 0 Then getTrans_PlateTexture_Particle.Scale.Y = 0
                If getTrans_PlateTexture_Particle.Scale.Z < 0 Then getTrans_PlateTexture_Particle.Scale.Z = 0
            End With
        End Function
    End Structure

    Public data() As stData

    ''' <summary>
    ''' Brightness given to each new part by the constructor.
    ''' </summary>
    Public Const DEF_BRIGHTNESS As Integer = 127
    Public Const DEF_SPECULAR As Integer = 0
    Public Const DEF_SPECULAR_SHARPNESS As Integer = 100
    Public Const DEF_FRAME_MAX As Integer = 10
    Public Const DEF_ANIME_END As Integer = 0
    Public Const DEF_FRAME_SKIP As Integer = 0
    ''' <summary>
    ''' Line that separates the part lines from the animation section in the saved file.
    ''' </summary>
    Public Const ANIME_HEADER As String = "[ANIME]"
    Public Const SPLIT1 As String = "|"
    Public Const SPLIT2 As String = ";"

    ''' <summary>
    ''' Written in this order on the line after ANIME_HEADER.
    ''' </summary>
    Public frame_max As Integer
    Public frame_wait As Integer = 0
    Public frame_skip As Integer
    Public anime_endAction As Integer

    Public Sub data_save(ByVal filepath As String)
        Dim str As String = ""

        ' Format marker; it is always the first line of the file.
        str &= "vrt9" '新バージョン(847ファイル対応)
        str &= vbCrLf
        'ゲーム画面サイズ
        str &= screenW
        str &= "," & screenH
        'ズーム
        str &= "," & frmMain.chkZoomEnable.Checked.ToString
        str &= "," & frmMain.numZoomW.Value
        str &= "," & frmMain.numZoomH.Value
        ' Colours are stored as signed 32-bit ARGB integers.
        str &= "," & backC.ToArgb
        str &= "," & lineC.ToArgb
        ' A constant 0 keeps this column so the later settings stay at their positions.
        str &= "," & 0 '残し
        str &= "," & lightC.ToArgb
        str &= "," & light_AngleX
        str &= "," & light_AngleY
        str &= "," & camera_AngleX
        str &= "," & camera_AngleY
        str &= "," & camera_AngleZ
        str &= "," & camera_R

        str &= vbCrLf

        If data IsNot Nothing Then
            For I As Integer = 0 To data.Length - 1
                Dim fnt As Font
                ' The font style flags come from the form's font for part I, not from FontST,
                ' which is not written.
                fnt = frmMain.getFont(I)
                With data(I)
                    str &= .PartsType
                    str &= "," & .Name
                    str &= "," & .FileName
                    str &= "," & .X
                    str &= "," & .Y
                    str &= "," & .Z
                    str &= "," & .AngleX
                    str &= "," & .AngleY
                    str &= "," & .AngleZ
                    str &= "," & .ZoomX
                    str &= "," & .ZoomY
                    str &= "," & .ZoomZ
                    str &= "," & .Priority
                    str &= "," & .A
                    ' Concatenating a Boolean writes True or False, so chkMainColor, chkDrawColor
                    ' and chkTransparent cannot be read back with getBooleanFromString, which only
                    ' accepts 1.
                    str &= "," & .chkMainColor
                    str &= "," & .MainColor.ToArgb
                    str &= "," & .chkDrawColor
                    str &= "," & .DrawColor.ToArgb
                    str &= "," & .chkTransparent
                    str &= "," & .Transparent.ToArgb
                    'フォント
                    str &= "," & .FontName
                    str &= "," & .FontSize
                    ' Written as 0 or 1 through getStringFromBoolean.
                    str &= "," & getStringFromBoolean(fnt.Bold)
                    str &= "," & getStringFromBoolean(fnt.Italic)
                    str &= "," & getStringFromBoolean(fnt.Underline)
                    str &= "," & getStringFromBoolean(fnt.Strikeout)
                    str &= "," & .Filter
                    str &= "," & .DrawType
                    str &= "," & .Turn
                    str &= "," & .Mask
                    str &= "," & .visible
                    str &= "," & .DivW
                    str &= "," & .DivH
                    str &= "," & .DivNo
                    str &= "," & .args1
                    str &= "," & .args2
                    str &= "," & .args3
                    str &= "," & .args4
                    str &= "," & .brightness
                    str &= "," & .specular
                    str &= "," & .specularSharpness
                    str &= "," & .texture_file
                    str &= "," & .Memo
                    ' No line break after the last part; the break written before ANIME_HEADER
                    ' supplies it.
                    If I < data.Length - 1 Then str &= vbCrLf
                End With
            Next

            ' This section is nested inside the data check, so it is written only when at least
            ' the parts array exists.
            If frmAnime_m.anime IsNot Nothing Then
                str &= vbCrLf
                str &= ANIME_HEADER
                str &= vbCrLf
                str &= frame_max
                str &= "," & frame_wait
                str &= "," & frame_skip
                str &= "," & anime_endAction
                str &= vbCrLf
                For j As Integer = 0 To frmAnime_m.anime.Length - 1
                    With frmAnime_m.anime(j)
                        str &= .name
                        str &= "," & .parts_no
                        str &= "," & .startType
                        str &= "," & .type0_StartFrame
                        str &= "," & .type0_ActFrame
                        str &= "," & .type1_target_id
                        str &= "," & .type1_SE
                        str &= "," & .act_type
                        ' Only the settings object that matches act_type is appended; ACT_MOVE and
                        ' ACT_MOVE2 both use type_move, and any other act_type ends the line at
                        ' act_type.
                        If .act_type = ACT_MOVE Then
                            str &= "," & .type_move.getString
                        ElseIf .act_type = ACT_MOVE2 Then
                            str &= "," & .type_move.getString
                        ElseIf .act_type = ACT_ROTATE Then
                            str &= "," & .type_rotate.getString
                        ElseIf .act_type = ACT_SCALE Then
                            str &= "," & .type_scale.getString
                        ElseIf .act_type = ACT_PATTERN Then
                            str &= "," & .type_pattern.getString
                        ElseIf .act_type = ACT_COLOR Then
                            str &= "," & .type_color.getString
                        ElseIf .act_type = ACT_MOUSE Then
                            str &= "," & .type_mouse.getString
                        ElseIf .act_type = ACT_OTHER Then
                            str &= "," & .type_other.getString
                        ElseIf .act_type = ACT_PARTICLE Then
                            str &= "," & .type_particle.getString
                        ElseIf .act_type = ACT_EFFECT Then
                            str &= "," & .type_effect.getString
                        End If

                        ' Same rule as for parts: no line break after the last entry.
                        If j < frmAnime_m.anime.Length - 1 Then str &= vbCrLf
                    End With
                Next
            End If
        End If

        ' A failed write is reported only by a message box; nothing is returned or thrown to the
        ' caller.
        If _com.data_write(filepath, str) = False Then
            MsgBox("データ書き込みに失敗しました")
        End If

    End Sub
    Public Function getIntegerFromBoolean(ByVal b As Boolean) As Integer
        If b = False Then
            getIntegerFromBoolean = 0
        Else
            getIntegerFromBoolean = 1
        End If
    End Function
    ''' <summary>
    ''' Only exactly 1 gives True; 0, 2 and negative values give False.
    ''' </summary>
    Public Function getBooleanFromInteger(ByVal str As Integer) As Boolean
        If str = 1 Then
            getBooleanFromInteger = True
        Else
            getBooleanFromInteger = False
        End If
    End Function
    Public Function getStringFromBoolean(ByVal b As Boolean) As String
        If b = False Then
            getStringFromBoolean = "0"
        Else
            getStringFromBoolean = "1"
        End If
    End Function
    ''' <summary>
    ''' Only the text 1 gives True, so True or an empty string read back as False.
    ''' </summary>
    Public Function getBooleanFromString(ByVal str As String) As Boolean
        If str = "1" Then
            getBooleanFromString = True
        Else
            getBooleanFromString = False
        End If
    End Function
    ''' <summary>
    ''' Adds 1, 2, 4 and 8, the values of FontStyle Bold, Italic, Underline and Strikeout, so Bold
    ''' with Underline gives 5.
    ''' </summary>
    Public Function getFontStye(ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal Underline As Boolean, ByVal Strikeout As Boolean) As FontStyle
        getFontStye = FontStyle.Regular
        If Bold = True Then getFontStye += 1
        If Italic = True Then getFontStye += 2
        If Underline = True Then getFontStye += 4
        If Strikeout = True Then getFontStye += 8
    End Function

    ''' <summary>
    ''' Returns field n, or an empty string when n is past the end, and always advances n by
    ''' reference, so successive calls read consecutive fields and a line with fewer fields yields
    ''' empty strings for the missing ones.
    ''' </summary>
    Public Function getArrayData(ByRef str() As String, ByRef n As Integer) As String
        If n < str.Length Then
            getArrayData = str(n)
        Else
            getArrayData = ""
        End If
        n += 1
    End Function
End Module
