Imports Microsoft.DirectX.Direct3D

''' <summary>
''' Textures of image, text and 3D parts. A texture keeps the size of the image it is made from.
''' </summary>
Module mTexture

    'ファイルから (3D)
    Public Sub mTexture_Set(ByRef tex As Texture, ByVal file As String)
        ' Returns with tex untouched; when called from mTexture_Set2, tex has already been
        ' disposed and set to Nothing.
        If file.EndsWith("\") Then Exit Sub 'テクスチャなしのマテリアル
        ' Reading the bytes first keeps the Bitmap from locking the file, and the Bitmap is kept
        ' only until the texture is made.
        Using bmp As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(file)))
            mTexture_Set(DD.dev, tex, bmp)
        End Using
    End Sub

    'プレートの画像
    Public Sub mTexture_Set2(ByRef tex As Texture, ByVal file As String)
        mTexture_DisposeOne(tex)
        mTexture_Set(tex, file)
    End Sub

    'ビットマップから
    Public Sub mTexture_Set(ByRef dev As Device, ByRef tex As Texture, ByVal bmp As Bitmap)
        ' Overwrites tex without releasing a texture it already holds; mTexture_Set2 calls
        ' mTexture_DisposeOne first for that reason.
        tex = Texture.FromBitmap(dev, bmp, Usage.None, Pool.Managed)
    End Sub

    'ストリームから
    Public Sub mTexture_Set_gs(ByRef dev As Device, ByRef tex As Texture, ByVal gs As Microsoft.DirectX.GraphicsStream)
        Using bmp As New Bitmap(gs)
            mTexture_Set(dev, tex, bmp)
        End Using
    End Sub

    'レンダーターゲット
    Public Function mTexture_createRenderTarget(ByVal w As Integer, ByVal h As Integer) As Texture
        Return New Texture(DD.dev, w, h, 1, Usage.RenderTarget, Format.A8R8G8B8, Pool.Default)
    End Function

    '破棄
    Public Sub mTexture_Dispose(ByRef tex() As Texture)
        If tex Is Nothing Then Exit Sub
        For i As Integer = 0 To tex.Length - 1
            mTexture_DisposeOne(tex(i))
        Next
        tex = Nothing
    End Sub

    Public Sub mTexture_DisposeOne(ByRef tex As Texture)
        ' Clearing the caller's variable through ByRef makes a second call a no-op instead of
        ' disposing twice, and mTexture_Dispose relies on this for each element.
        If Not tex Is Nothing Then tex.Dispose()
        tex = Nothing
    End Sub

End Module
