' Declares the value types shared by the 3D code: folder and save-file names, records for mesh
' models and billboards, a position, angle and scale bundle, four packed corner colours, and a
' colour wrapper with editable channels. Because these are structures, assignment copies them,
' while arrays, textures and bitmaps inside them are still shared references. The model records'
' Dispose methods release the textures and bitmaps they hold.
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Public Structure stPath
    Dim Sound As String
    Dim BMP As String
    Dim BGM As String
    Dim MAP As String
    Dim Save As String
    Dim Log As String
    Dim X As String
    Dim Save_Header As String
    Dim Save_Ext As String
    Dim Save_Ext2 As String
    ''' <summary>
    ''' A structure cannot declare a parameterless Sub New, so the byte argument only selects this
    ''' constructor; its value is ignored.
    ''' </summary>
    Sub New(ByVal Dummy As Byte)
        ' Each folder name ends in a backslash so a file name can be appended directly; Save_Ext
        ' includes the dot and Save_Ext2 does not.
        Sound = "SOUND\"
        BMP = "BMP\"
        BGM = "BGM\"
        MAP = "MAP\"
        Save = "SAVE\"
        Log = "LOG\"
        X = "X\"
        Save_Header = "Save"
        Save_Ext = ".dat"
        Save_Ext2 = "dat"
    End Sub
End Structure


Public Structure stYPR
    ''' <summary>
    ''' The fields are typed Object, so the Singles passed to the constructor are stored boxed.
    ''' </summary>
    Dim Yaw As Object
    Dim Pitch As Object
    Dim Roll As Object
    Sub New(ByRef Y As Single, ByRef P As Single, ByRef R As Single)
        Yaw = Y
        Pitch = P
        Roll = R
    End Sub
End Structure
''' <summary>
''' モデル単体の構造体
''' </summary>
''' <remarks></remarks>
Public Structure stModelX
    Dim Mesh As Mesh
    Dim Trans As D3Trans
    Dim Zoom As Single
    Dim Matel As Material
    Dim ExMatel() As ExtendedMaterial
    Dim Tex() As Texture
    Dim Hit As stHIT
    Dim Accelerate As Vector3
    Dim Type As eModelType
    Dim Direction As Single
    Dim Length As Single
    Dim Name As String

    '---VISIBLE---
    Dim Light As Boolean
    Dim Gravity As Boolean
    Dim Visible As Boolean
    Dim Toon As Boolean
    Dim Wire As Boolean
    Dim Point As Boolean
    '---METHOD---
    Sub Dispose()
        ' Releases the per-material texture array through mTexture_Dispose.
        mTexture_Dispose(Tex)
    End Sub
End Structure
Public Structure stModelExMesh_Sub
    Dim Mesh As Mesh
    Dim Trans As D3Trans
    Dim Matel As Material
    Dim Hit As stHIT

    Dim Accelerate As Vector3
    Dim Length As Single
    Dim Luminus As Single '光量
    Dim Radius As Single
    Dim Time As Single

    Dim w1 As Single
    Dim w2 As Single
    Dim w3 As Single
    Dim Used As Boolean


    Sub Dispose()

    End Sub
End Structure
''' <summary>
''' Vbuf is indexed (column, row) by texture cell; bmp keeps the source image so the texture can be
''' rebuilt with a new transparent colour.
''' </summary>
Public Structure stModelBillBoard
    ''' <summary>頂点バッファ</summary>
    Dim Vbuf(,) As VertexBuffer
    ''' <summary>ビルボードサイズ</summary>
    Dim SizeF As System.Drawing.SizeF
    ''' <summary>位置と角度情報</summary>
    Dim Trans As D3Trans
    ''' <summary>向き</summary>
    Dim Direction As Single
    ''' <summary>アニメーション情報</summary>
    Dim Ani As stAnimation
    ''' <summary>当たり判定情報</summary>
    Dim Hit As stHIT
    ''' <summary>慣性(Accelerate)としてのベクトル情報</summary>
    Dim Inertia As Vector3
    ''' <summary>テクスチャ情報</summary>
    Dim stTex As cTexture
    ''' <summary>Bitmap情報</summary>
    Dim bmp As Bitmap
    ''' <summary>フィルタ用テクスチャ情報</summary>
    Dim stTexFilter As cTexture
    ''' <summary>フィルタ用Bitmap情報</summary>
    Dim bmpFilter As Bitmap
    ''' <summary>透過色</summary>
    Dim TP As stColor
    Dim Name As String

    '---VISIBLE---
    ''' <summary>光源処理の有無</summary>
    Dim Light As Boolean
    ''' <summary>圧縮するか</summary>
    Dim Gravity As Boolean
    ''' <summary>可視フラグ</summary>
    Dim Visible As Boolean
    ''' <summary>トゥーン処理の有無</summary>
    Dim Toon As Boolean
    ''' <summary>ワイヤー(頂点描写のみ:します)</summary>
    Dim Wire As Boolean
    ''' <summary>点描写のみ</summary>
    Dim Point As Boolean
    '---METHOD---
    Sub Dispose()
        ' The filter texture and both bitmaps are released only when present; the main texture is
        ' passed directly to mTexture_DisposeOne.
        mTexture_DisposeOne(stTex.Tex)
        If Not IsNothing(stTexFilter) Then mTexture_DisposeOne(stTexFilter.Tex)
        If bmp IsNot Nothing Then bmp.Dispose()
        If bmpFilter IsNot Nothing Then bmpFilter.Dispose()
    End Sub

End Structure
Public Structure PlateColor
    Dim LTOP As Integer
    Dim RTOP As Integer
    Dim LButton As Integer
    Dim RButton As Integer
    Sub New(ByVal LeftTop As System.Drawing.Color, ByVal RightTop As System.Drawing.Color, ByVal LeftButton As System.Drawing.Color, ByVal RightButton As System.Drawing.Color)
        ' Each corner colour is stored as a packed 32-bit ARGB integer.
        LTOP = LeftTop.ToArgb
        RTOP = RightTop.ToArgb
        LButton = LeftButton.ToArgb
        RButton = RightButton.ToArgb
    End Sub
End Structure


''' <summary>
''' D3の位置、角度、スケール情報をまとめた構造体です。
''' </summary>
''' <remarks></remarks>
Public Structure D3Trans
    Dim Pos As Vector3
    Dim Angle As Vector3
    Dim Scale As Vector3
    ''' <summary>コンストラクタ</summary>
    Sub New(ByVal inPos As Vector3, ByVal inAngle As Vector3, ByVal inScale As Vector3)
        Pos = inPos
        Angle = inAngle
        Scale = inScale
    End Sub
End Structure


''' <summary>
''' Color構造体と連動したカラー構造体です
''' </summary>
''' <remarks></remarks>
Public Structure stColor
    ''' <summary>Color構造体</summary>
    Dim C As System.Drawing.Color
    ''' <summary>Color構造体よりint変換するよう定義</summary>
    ReadOnly Property GetInteger()
        Get
            ' The property has no declared type, so this Integer comes back boxed as Object;
            ' callers use CInt to get the number back.
            Return CInt(C.ToArgb)
        End Get
    End Property
    ''' <summary>Alpha値を設定すると、Color構造体内に反映される</summary>
    Property A()
        Get
            Return C.A
        End Get
        Set(ByVal value)
            ' Each setter rebuilds C from the current channels with one replaced; with C at
            ' (255,255,0,0), setting G to 128 gives (255,255,128,0), and FromArgb rejects values
            ' outside 0 to 255.
            C = System.Drawing.Color.FromArgb(CInt(value), C.R, C.G, C.B)
        End Set
    End Property
    ''' <summary>Red値を設定すると、Color構造体内に反映される</summary>
    Property R()
        Get
            Return C.R
        End Get
        Set(ByVal value)
            C = System.Drawing.Color.FromArgb(C.A, CInt(value), C.G, C.B)
        End Set
    End Property
    ''' <summary>Green値を設定すると、Color構造体内に反映される</summary>
    Property G()
        Get
            Return C.G
        End Get
        Set(ByVal value)
            C = System.Drawing.Color.FromArgb(C.A, C.R, CInt(value), C.B)
        End Set
    End Property
    ''' <summary>Blue値を設定すると、Color構造体内に反映される</summary>
    Property B()
        Get
            Return C.B
        End Get
        Set(ByVal value)
            C = System.Drawing.Color.FromArgb(C.A, C.R, C.G, CInt(value))
        End Set
    End Property
End Structure
