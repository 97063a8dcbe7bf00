Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX

Public Class cModelMesh

    Public Const EXT_PNG As String = "png"
    Public Const EXT_BMP As String = "bmp"
    Public Const EXT_JPG As String = "jpg"
    Public Const EXT_GIF As String = "gif"

    Public Const EXT_X As String = "x"
    Public Const EXT_OBJ As String = "obj"

    Public mMesh As Mesh        'メッシュの本体
    Public Trans As D3Trans     'トランスフォーム
    ''' <summary>
    ''' For models, index i pairs with exMatels(i); image meshes use only index 0. Entries may be
    ''' Nothing, and draw then clears texture stage 0.
    ''' </summary>
    Public texture() As Texture   'テクスチャ本体
    Public exMatel As ExtendedMaterial      '単体マテリアル(パーツごと)
    Public exMatels() As ExtendedMaterial   'マテリアル群(そのファイル内のマテリアルすべて)
    Public Light As Boolean         '照明の有無
    Public Visible As Boolean       '表示・非表示
    Public Wire As Boolean          'ワイヤー表示であるか
    ''' <summary>
    ''' Set only by fromImage and clone, so that clone can reload an image texture by path.
    ''' </summary>
    Private imageFile As String     'イメージファイルのパス


    '本体をセット済でクラス作成
    Public Sub New(ByRef dev As Device, ByVal filename As String)
        ' The Boolean from fromFile is dropped. For any extension other than x, nothing is loaded
        ' and Visible keeps its default False, so draw returns at once.
        fromFile(dev, filename)
    End Sub

    '本体はセットされていないまま
    Public Sub New()
        '座標等セット
        Trans.Scale = Vec111
        Visible = True
        Light = True
        Wire = False
    End Sub

    '本体をセット
    Public Function fromFile(ByRef dev As Device, ByVal filename As String) As Boolean
        Dim ret As Boolean = False

        ' Only the x extension loads anything. Every other extension, including the image and obj
        ' constants above, returns False without touching the object.
        Select Case mFile_GetFileExtention(filename)
            Case EXT_X
                ret = fromX(dev, filename)
            Case Else
                ret = False
        End Select
        Return ret
    End Function

    'イメージファイルから
    Public Function fromImage(ByRef dev As Device, ByVal filename As String) As Boolean
        Dim ret As Boolean = False
        Try
            ReDim texture(0)
            mTexture_Set(texture(0), filename)
            imageFile = filename

            '座標等セット
            Trans.Scale = Vec111
            Visible = True
            Light = True
            Wire = False

            'ポリゴン作成
            mMesh = Mesh.Polygon(dev, 1, 4)

            'マテリアル作成
            exMatel = New ExtendedMaterial
            mSet_ExtendedMaterial_Diffuse(exMatel, Color.Aqua)
            mMaterial.mSet_ExtendedMaterial_Brightness(exMatel, 255)

            ret = True
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function

    'Xファイルから
    Public Function fromX(ByRef dev As Device, ByVal filename As String) As Boolean
        Dim ret As Boolean = False
        Try
            '座標等セット
            Trans.Scale = Vec111
            Visible = True
            Light = True
            Wire = False
            mMesh = Mesh.FromFile(filename, MeshFlags.Managed, dev, exMatels)
            'テクスチャ
            If Not IsNothing(exMatels) Then
                ' Example: three materials give texture(0) to texture(2), each loaded from
                ' model_path plus that material's texture name.
                Dim M As Integer = exMatels.Length - 1
                ReDim texture(M)
                Dim FFF As String
                For i As Integer = 0 To M
                    FFF = model_path & "\" & exMatels(i).TextureFilename
                    mTexture_Set(texture(i), FFF)
                Next
            End If
            '法線が存在しない場合
            If ((mMesh.VertexFormat And VertexFormats.Normal) = 0) Then
                Dim tmpMesh As Mesh = _
                    mMesh.Clone(mMesh.Options.Value, _
                    mMesh.VertexFormat Or VertexFormats.Normal, DD.dev)
                tmpMesh.ComputeNormals()
                mMesh.Dispose()
                mMesh = tmpMesh

            End If
            ret = True
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function

    '作成
    Public Sub draw(ByRef dx3d As DX_3D, ByRef draw_trans As D3Trans, Optional ByVal maker As Boolean = False)
        '非表示や空白メッシュならば、即中止
        If (Visible = False) Or (mMesh Is Nothing) Then Exit Sub

        ' Fill mode is set to Solid on every call because render state stays on the device between
        ' draws.
        Call mSetRenderState.mSetRenderState_draw_Mesh(dx3d.dev)
        dx3d.dev.RenderState.FillMode = FillMode.Solid
        dx3d.dev.RenderState.Lighting = Light
        'レンダリング

        Call dx3d.SetTrans(draw_trans)
        If Visible Then
            'マテリアル単体
            If exMatels Is Nothing Then
                '単体テクスチャの場合
                If texture Is Nothing Then
                    dx3d.dev.SetTexture(0, Nothing)
                Else
                    dx3d.dev.SetTexture(0, texture(0))
                End If
                ' In maker mode, the diffuse colour keeps its red, green and blue but gets alpha
                ' 128, about half opaque.
                If Not maker Then
                    dx3d.dev.Material = exMatel.Material3D
                Else
                    'メーカーの場合＝仮想タッチに
                    Dim mata As Material = exMatel.Material3D
                    Dim colo As Color = mata.Diffuse
                    mata.Diffuse = Color.FromArgb(128, colo.R, colo.G, colo.B)
                    dx3d.dev.Material = mata
                End If
                mMesh.DrawSubset(0)
            Else
                '複合テクスチャの場合
                For i As Integer = 0 To exMatels.Length - 1
                    If Not maker Then
                        dx3d.dev.Material = exMatels(i).Material3D
                    Else
                        'メーカーの場合＝仮想タッチに
                        Dim mata As Material = exMatels(i).Material3D
                        Dim colo As Color = mata.Diffuse
                        mata.Diffuse = Color.FromArgb(128, colo.R, colo.G, colo.B)
                        dx3d.dev.Material = mata
                    End If
                    ' Subset i uses texture(i); a missing array or entry draws that subset
                    ' untextured.
                    If texture Is Nothing Then
                        dx3d.dev.SetTexture(0, Nothing)
                    ElseIf texture(i) Is Nothing Then
                        dx3d.dev.SetTexture(0, Nothing)
                    Else
                        dx3d.dev.SetTexture(0, texture(i))
                    End If
                    mMesh.DrawSubset(i)
                Next
            End If

        End If
    End Sub

    'ワイヤーフレーム（コントローラー　ＬＩＮＥ用）
    Public Sub draw_WireFrame(ByRef dx3d As DX_3D)
        ' Uses the object's own Trans rather than a passed transform, and draws only subset 0 in
        ' wireframe.
        If (Visible = False) Or (mMesh Is Nothing) Then Exit Sub

        Call mSetRenderState.mSetRenderState_draw_Mesh(dx3d.dev)
        dx3d.dev.RenderState.Lighting = Light
        Call dx3d.SetTrans(Trans)
        DD.dev.RenderState.FillMode = FillMode.WireFrame
        mMesh.DrawSubset(0)
    End Sub

    '開放
    Public Sub Dispose()
        ' Both references are set to Nothing, so a second call does nothing and draw stops at its
        ' early check.
        If mMesh IsNot Nothing Then
            mMesh.Dispose()
            mMesh = Nothing
        End If
        If texture IsNot Nothing Then
            For i As Integer = 0 To texture.Length - 1
                If texture(i) IsNot Nothing Then
                    texture(i).Dispose()
                    texture(i) = Nothing
                End If
            Next
            texture = Nothing
        End If
    End Sub


    '複製
    Function clone() As cModelMesh
        ' Starts from the parameterless constructor, so Visible and Light are True until the
        ' copies below overwrite them.
        Dim Z As New cModelMesh
        If mMesh Is Nothing Then
            Z.mMesh = Nothing
        Else
            ' The copy gets its own mesh on DD.dev with the same vertex format, so disposing one
            ' object does not release the other's mesh.
            Z.mMesh = mMesh.Clone(MeshFlags.Managed, mMesh.VertexFormat, DD.dev)
        End If
        Z.Trans = Trans
        If exMatels Is Nothing Then
            Z.exMatels = Nothing
        Else
            ' Array.Clone gives the copy its own array holding the same materials.
            Z.exMatels = CType(exMatels.Clone, ExtendedMaterial())
        End If

        If texture Is Nothing Then
            Z.texture = Nothing
        Else
            '本体は複製せず、同じものを
            ReDim Z.texture(texture.Length - 1)

            ' Each texture is loaded again by path through mTexture_Set, using the names in
            ' exMatels, or the image path when there is no material array.
            If exMatels Is Nothing Then
                Z.imageFile = imageFile
                mTexture_Set(Z.texture(0), imageFile)
            Else
                ' Relies on texture and exMatels having equal length, which fromX sets up.
                For i As Integer = 0 To Z.texture.Length - 1
                    Dim s As String = model_path & "\" & exMatels(i).TextureFilename
                    mTexture_Set(Z.texture(i), s)
                Next
            End If
        End If

        Z.Light = Light
        Z.Visible = Visible
        Z.Wire = Wire

        Return Z
    End Function

End Class
