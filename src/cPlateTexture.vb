' Builds textured quads for Direct3D from a bitmap and draws one of them with a chosen blend mask,
' sampler filter and tint. A constructor loads the bitmap into a cTexture and calls change_Div.
' change_Div sets the texture's chip grid and the quad's half-size, then rebuilds the vertex
' buffers through create_Vbuf. Each vertex buffer holds one four-vertex triangle strip, centred on
' the origin, that maps one chip of the texture, and draw picks the buffer named by tex.DivNo. The
' setters create buffers on the shared device in mDX_Define.DD rather than on a passed device, so
' that device must exist first; dispose releases both buffers and texture.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

''' <summary>
''' Vbuf's shape depends on which builder filled it. create_Vbuf makes one column of DivW*DivH
''' buffers indexed by chip number, which is what draw reads through tex.DivNo. create_Vbuf_C makes
''' a DivW by DivH grid indexed by chip column and row.
''' </summary>
Public Class cPlateTexture
    ''' <summary>
    ''' Default for ReferenceAlpha, assigned by every constructor and sent to the device as the
    ''' alpha-test reference on each draw.
    ''' </summary>
    Public Const DEF_REFERENCE_ALPHA As Integer = 10

    'Texture
    Public tex As cTexture
    'Vertexバッファー
    Public Vbuf(,) As VertexBuffer
    '頂点座標:(SizeF.Width to -SizeF.Width, SizeF.Height to -SizeF.Height)
    Public SizeF As SizeF
    '透明値
    Public ReferenceAlpha As Integer
    '分割数(幅)
    Public DivW As Integer
    '分割数(高)
    Public DivH As Integer
    Public DivNo As Integer
    '1分割サイズ
    Public DivSize As Size

    'レンダー対象Mask
    Public Mask As Integer

    '四角形のレンダー対象
    '0:　なし
    Public Const MASK_NONE As Integer = 0
    '1：消し
    Public Const MASK_ALPHA As Integer = 1
    '2:　減算
    Public Const MASK_ALPHA_SUB As Integer = 2
    '3:　加算
    Public Const MASK_ALPHA_ADD As Integer = 3
    '4:　高輝度
    Public Const MASK_ADD As Integer = 4
    '5:　色付
    Public Const MASK_COLOR_ADD As Integer = 5

    '===============================================================================
    '　　コンストラクター
    '===============================================================================
    Public Sub New()
        ' tex stays unset here, so change_Div and create_Vbuf cannot run until tex is assigned.
        ' Vbuf stays Nothing, so draw returns without drawing.
        Me.tex = Nothing
        Me.Vbuf = Nothing
        Me.ReferenceAlpha = DEF_REFERENCE_ALPHA
    End Sub

    Public Sub New(ByRef dev As Device, ByVal filename As String, ByVal texDiv As Size)
        ' The bitmap is disposed right after cTexture is built from it, so the image file is not
        ' held open.
        Dim bmp As New Bitmap(filename)
        Me.tex = New cTexture(dev, bmp)
        bmp.Dispose()
        ' Starts with a single chip covering the whole texture, so create_Vbuf builds exactly one
        ' buffer at index 0.
        Me.change_Div(1, 1)
        Me.ReferenceAlpha = DEF_REFERENCE_ALPHA
    End Sub

    ''' <summary>
    ''' Unlike the file-loading constructor, this one does not dispose the caller's bitmap; the
    ''' caller keeps ownership of it.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByRef bmp As Bitmap, ByVal texDiv As Size)
        Me.tex = New cTexture(dev, bmp)
        Me.change_Div(1, 1)
        Me.ReferenceAlpha = DEF_REFERENCE_ALPHA
    End Sub

    '===============================================================================
    '　　再作成
    '===============================================================================
    Public Sub updateTexture(ByRef dev As Device, ByRef newBmp As Bitmap)
        'ビットマップからテクスチャを作成する
        'テクスチャを破棄してから作り直す
        If Not Me.tex.Tex Is Nothing Then
            ' The old texture is disposed before replacement so its Direct3D resource is released
            ' at once. SizeF and the vertex buffers are left as they are, so the quad keeps its
            ' previous size and texture coordinates.
            Me.tex.Tex.Dispose()
        End If

        ' The managed pool lets Direct3D keep a system-memory copy and restore the texture after a
        ' device reset.
        Me.tex.Tex = Texture.FromBitmap(dev, newBmp, Usage.None, Pool.Managed)
    End Sub

    '===============================================================================
    '　　分割数
    '===============================================================================
    Public Sub change_Div(ByVal w As Integer, ByVal h As Integer)
        Me.tex.DivW = w
        Me.tex.DivH = h
        ' Chip size is in texture coordinates: with w = 4 each chip is 0.25 wide, so chip column 2
        ' spans u 0.5 to 0.75.
        Me.tex.ChipSizeF.Width = 1.0F / w
        Me.tex.ChipSizeF.Height = 1.0F / h
        ' Half-extent in world units is one chip's pixel size divided by 100. A 256-pixel-wide
        ' texture with w = 1 gives 2.56, so the quad runs from -2.56 to 2.56.
        Me.SizeF.Width = CSng(Me.tex.TexSize.Width / w / 100)    '※
        Me.SizeF.Height = CSng(Me.tex.TexSize.Height / h / 100) '※
        ' The buffers bake in SizeF and ChipSizeF, so they must be rebuilt after both change.
        Me.create_Vbuf()
    End Sub

    '===============================================================================
    '　　Vbuf作成
    '===============================================================================
    Public Sub create_Vbuf()
        Dim cnt, x, y As Integer

        ' Existing buffers are released first because the array is about to be replaced, and their
        ' device memory would otherwise be lost without disposal.
        If Not Me.Vbuf Is Nothing Then Me.dispose_vbuf()

        'Vbuf作成
        ReDim Me.Vbuf(Me.tex.DivW * Me.tex.DivH - 1, 0)

        ' cnt is the chip number, and columns run in the outer loop. For a 2 by 2 grid, chips 0
        ' and 1 come from column 0 and chips 2 and 3 from column 1; each is stored at Vbuf(cnt,
        ' 0).
        cnt = 0
        For x = 0 To Me.tex.DivW - 1
            For y = 0 To Me.tex.DivH - 1
                ' Every chip starts untinted white; the setter replaces the colour's alpha with
                ' 128.
                Me.set_Vbuf_PCT_PlateTexture(Color.White, cnt)
                cnt += 1
            Next
        Next
    End Sub

    '===============================================================================
    '　　Vbuf作成
    '　　-CUSTOMVERTEX.PT
    '===============================================================================
    Public Sub set_Vbuf_PT(ByRef X As Integer, ByRef Y As Integer, ByVal VbufCnt As Integer)
        ' Writes a position-plus-texture-coordinate quad for chip column X, row Y into Vbuf(X, Y),
        ' so the array must already reach index X in the first dimension and Y in the second.
        ' VbufCnt is not read.
        Dim v1, v2, v3, v4 As New Vector3
        Dim u0, u1, v0, v1_ As Single
        Dim wk_p(3) As CustomVertex.PositionTextured

        '座標設定
        v1 = New Vector3(-Me.SizeF.Width, Me.SizeF.Height, 0) '１頂点目
        v2 = New Vector3(Me.SizeF.Width, Me.SizeF.Height, 0)  '２頂点目
        v3 = New Vector3(-Me.SizeF.Width, -Me.SizeF.Height, 0) '３頂点目
        v4 = New Vector3(Me.SizeF.Width, -Me.SizeF.Height, 0)  '４頂点目

        ' U and V start at the chip's column and row times the chip size and extend one chip
        ' further, selecting one cell of the texture grid.
        u0 = Me.tex.ChipSizeF.Width * X
        u1 = u0 + Me.tex.ChipSizeF.Width
        v0 = Me.tex.ChipSizeF.Height * Y
        v1_ = v0 + Me.tex.ChipSizeF.Height

        ' Vertices go top-left, top-right, bottom-left, bottom-right. This is the order a
        ' two-triangle strip needs so both triangles share the diagonal and face the same way.
        wk_p(0) = New CustomVertex.PositionTextured(v1, u0, v0)
        wk_p(1) = New CustomVertex.PositionTextured(v2, u1, v0)
        wk_p(2) = New CustomVertex.PositionTextured(v3, u0, v1_)
        wk_p(3) = New CustomVertex.PositionTextured(v4, u1, v1_)

        'Vbuf作成
        Me.Vbuf(X, Y) = New VertexBuffer(GetType(CustomVertex.PositionTextured), wk_p.Length, mDX_Define.DD.dev, Usage.None, CustomVertex.PositionTextured.Format, Pool.Managed)

        'Vbufに頂点を書き込み
        Using gs As GraphicsStream = Me.Vbuf(X, Y).Lock(0, 0, 0)
            'Lockしたメモリに情報を書き込む
            gs.Write(wk_p)
            '必ずUnlockする
            Me.Vbuf(X, Y).Unlock()
        End Using

        Return
    End Sub

    '===============================================================================
    '　　Vbuf作成
    '　　-CUSTOMVERTEX.PCT
    '===============================================================================
    Public Sub create_Vbuf_C(ByRef inColor As Color)
        Dim cnt, x, y As Integer

        'Vbuf作成
        If Not Me.Vbuf Is Nothing Then Me.dispose_vbuf()
        ' This grid shape matches set_Vbuf_PCT, which writes Vbuf(X, Y). It differs from
        ' create_Vbuf's single-column layout that draw indexes with DivNo.
        ReDim Vbuf(Me.tex.DivW - 1, Me.tex.DivH - 1)

        cnt = 0
        For x = 0 To Me.tex.DivW - 1
            For y = 0 To Me.tex.DivH - 1
                Me.set_Vbuf_PCT(inColor, x, y, cnt)
                cnt += 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same quad as set_Vbuf_PT with a per-vertex colour added; all four vertices get the same
    ''' colour.
    ''' </summary>
    Public Sub set_Vbuf_PCT(ByRef inColor As Color, ByRef X As Integer, ByRef Y As Integer, ByVal VbufCnt As Integer)
        Dim v1, v2, v3, v4 As New Vector3
        Dim u0, u1, v0, v1_ As Single
        Dim inColor_256 As Integer
        Dim inColor_256_tmp As Color

        Dim wk_p(3) As CustomVertex.PositionColoredTextured

        '座標設定
        v1 = New Vector3(-Me.SizeF.Width, Me.SizeF.Height, 0) '１頂点目
        v2 = New Vector3(Me.SizeF.Width, Me.SizeF.Height, 0)  '２頂点目
        v3 = New Vector3(-Me.SizeF.Width, -Me.SizeF.Height, 0) '３頂点目
        v4 = New Vector3(Me.SizeF.Width, -Me.SizeF.Height, 0)  '４頂点目

        With Me.tex.ChipSizeF
            u0 = .Width * X
            u1 = u0 + .Width
            v0 = .Height * Y
            v1_ = v0 + .Height

            '色値も設定
            inColor_256_tmp = Color.FromArgb(128, inColor.R, inColor.G, inColor.B)
            ' RGB is kept but alpha is forced to 128, so inColor's own alpha is ignored. White
            ' becomes &H80FFFFFF, packed as a signed ARGB Integer.
            inColor_256 = inColor_256_tmp.ToArgb

            wk_p(0) = New CustomVertex.PositionColoredTextured(v1, inColor_256, u0, v0)
            wk_p(1) = New CustomVertex.PositionColoredTextured(v2, inColor_256, u1, v0)
            wk_p(2) = New CustomVertex.PositionColoredTextured(v3, inColor_256, u0, v1_)
            wk_p(3) = New CustomVertex.PositionColoredTextured(v4, inColor_256, u1, v1_)
        End With

        'Vbuf作成
        Me.Vbuf(X, Y) = New VertexBuffer(GetType(CustomVertex.PositionColoredTextured), wk_p.Length, mDX_Define.DD.dev, Usage.None, CustomVertex.PositionColoredTextured.Format, Pool.Managed)

        'Vbufに頂点を書き込み
        Using gs As GraphicsStream = Me.Vbuf(X, Y).Lock(0, 0, 0)
            'Lockしたメモリに情報を書き込む
            gs.Write(wk_p)
            '必ずUnlockする
            Me.Vbuf(X, Y).Unlock()
        End Using

        Return
    End Sub


    '===============================================================================
    '　　Vbuf作成
    '　　-CUSTOMVERTEX.PCT_PlateTexture	(Divが1のみ)
    '===============================================================================
    Public Sub set_Vbuf_PCT_PlateTexture(ByRef inColor As Color, ByVal VbufCnt As Integer)
        ' Builds the buffer for chip number VbufCnt and stores it at Vbuf(VbufCnt, 0), the
        ' single-column layout made by create_Vbuf.
        Dim v1, v2, v3, v4 As New Vector3
        Dim u0, u1, v0, v1_ As Single
        Dim inColor_256 As Integer
        Dim inColor_256_tmp As Color

        Dim wk_p(3) As CustomVertex.PositionColoredTextured

        '座標設定
        v1 = New Vector3(-Me.SizeF.Width, Me.SizeF.Height, 0) '１頂点目
        v2 = New Vector3(Me.SizeF.Width, Me.SizeF.Height, 0)   '２頂点目
        v3 = New Vector3(-Me.SizeF.Width, -Me.SizeF.Height, 0) '３頂点目
        v4 = New Vector3(Me.SizeF.Width, -Me.SizeF.Height, 0)  '４頂点目

        With Me.tex.ChipSizeF
            ' Texture coordinates come from cTexture.getRectangle_PlateTexture rather than
            ' ChipSizeF. The rectangle's Width and Height are used directly as the right and
            ' bottom coordinates, not added to X and Y.
            Dim rect As RectangleF = Me.tex.getRectangle_PlateTexture(VbufCnt)
            u0 = rect.X
            u1 = rect.Width
            v0 = rect.Y
            v1_ = rect.Height

            '色値も設定
            inColor_256_tmp = Color.FromArgb(128, inColor.R, inColor.G, inColor.B)
            inColor_256 = inColor_256_tmp.ToArgb

            wk_p(0) = New CustomVertex.PositionColoredTextured(v1, inColor_256, u0, v0)
            wk_p(1) = New CustomVertex.PositionColoredTextured(v2, inColor_256, u1, v0)
            wk_p(2) = New CustomVertex.PositionColoredTextured(v3, inColor_256, u0, v1_)
            wk_p(3) = New CustomVertex.PositionColoredTextured(v4, inColor_256, u1, v1_)
        End With

        'Vbuf作成
        Me.Vbuf(VbufCnt, 0) = New VertexBuffer(GetType(CustomVertex.PositionColoredTextured), wk_p.Length, mDX_Define.DD.dev, Usage.None, CustomVertex.PositionColoredTextured.Format, Pool.Managed)

        'Vbufに頂点を書き込み
        Using gs As GraphicsStream = Me.Vbuf(VbufCnt, 0).Lock(0, 0, 0)
            'Lockしたメモリに情報を書き込む
            gs.Write(wk_p)
            '必ずUnlockする
            Me.Vbuf(VbufCnt, 0).Unlock()
        End Using

        Return
    End Sub

    '===============================================================================
    '　　Vbuf作成
    '　　-CUSTOMVERTEX.PNT
    '===============================================================================
    Public Sub set_Vbuf_PNT(ByRef X As Integer, ByRef Y As Integer, ByVal VbufCnt As Integer)
        ' Position, normal and texture-coordinate quad written to Vbuf(X, Y). All normals are zero
        ' vectors, so lit output depends only on the emissive colour that draw sets.
        Dim v1, v2, v3, v4 As New Vector3
        Dim u0, u1, v0, v1_ As Single

        Dim wk_p(3) As CustomVertex.PositionNormalTextured

        '座標設定
        v1 = New Vector3(-Me.SizeF.Width, Me.SizeF.Height, 0) '１頂点目
        v2 = New Vector3(Me.SizeF.Width, Me.SizeF.Height, 0)  '２頂点目
        v3 = New Vector3(-Me.SizeF.Width, -Me.SizeF.Height, 0) '３頂点目
        v4 = New Vector3(Me.SizeF.Width, -Me.SizeF.Height, 0)   '４頂点目

        With Me.tex.ChipSizeF
            u0 = .Width * X
            u1 = u0 + .Width
            v0 = .Height * Y
            v1_ = v0 + .Height

            Dim normal As New Vector3(0, 0, 0)

            wk_p(0) = New CustomVertex.PositionNormalTextured(v1, normal, u0, v0)
            wk_p(1) = New CustomVertex.PositionNormalTextured(v2, normal, u1, v0)
            wk_p(2) = New CustomVertex.PositionNormalTextured(v3, normal, u0, v1_)
            wk_p(3) = New CustomVertex.PositionNormalTextured(v4, normal, u1, v1_)
        End With


        'Vbuf作成
        Me.Vbuf(X, Y) = New VertexBuffer(GetType(CustomVertex.PositionNormalTextured), wk_p.Length, mDX_Define.DD.dev, Usage.None, CustomVertex.PositionNormalTextured.Format, Pool.Managed)

        'Vbufに頂点を書き込み
        Using gs As GraphicsStream = Me.Vbuf(X, Y).Lock(0, 0, 0)
            'Lockしたメモリに情報を書き込む
            gs.Write(wk_p)
            '必ずUnlockする
            Me.Vbuf(X, Y).Unlock()
        End Using

        Return
    End Sub

    '===============================================================================
    '　　Vbuf破棄
    '===============================================================================
    Public Sub dispose_vbuf()
        '頂点バッファの解放
        If Not Me.Vbuf Is Nothing Then
            ' Both bounds are read from the array itself, so this handles either create_Vbuf's (n,
            ' 0) column or create_Vbuf_C's DivW by DivH grid. Clearing Vbuf afterwards makes draw
            ' exit early and stops create_Vbuf from disposing twice.
            For x As Integer = 0 To UBound(Me.Vbuf)
                For y As Integer = 0 To UBound(Me.Vbuf, 2)
                    Me.Vbuf(x, y).Dispose()
                Next
            Next
        End If

        'Vbuf破棄
        Me.Vbuf = Nothing
    End Sub

    '===============================================================================
    '　　破棄
    '===============================================================================
    Public Sub dispose()
        Me.dispose_vbuf()

        mTexture.mTexture_DisposeOne(Me.tex.Tex)
    End Sub


    '===============================================================================
    '　　描画
    '===============================================================================
    '/// <summary>テクスチャー描画</summary>
    '/// <param name="dev">　不可  Device</param>
    '/// <remarks></remarks>
    Public Sub draw(ByRef dev As Device, ByRef trans As D3Trans, ByRef dc As Color, ByVal filter As Integer, Optional ByVal alpha As Boolean = False)
        ' Material is a structure, so only the four colours set below are filled in before it is
        ' handed to the device; other fields keep their zero defaults.
        Dim mtrl As Material

        ' Nothing is drawn when no buffers exist, e.g. after the empty constructor or dispose. The
        ' chip shown is Vbuf(tex.DivNo, 0), so DivNo must lie within the first dimension. The
        ' vertex format is read from that buffer, so buffers from any of the setters draw
        ' correctly.
        If Me.Vbuf Is Nothing Then Exit Sub

        'TrancePose設定
        mDX_Define.DD.SetTrans(trans)

        'テクスチャ設定（１枚目)------------------------------------------------
        dev.VertexFormat = Me.Vbuf(Me.tex.DivNo, 0).Description.VertexFormat
        '描画対象頂点バッファ
        dev.SetStreamSource(0, Me.Vbuf(Me.tex.DivNo, 0), 0)
        '描画対象テクスチャー
        dev.SetTexture(0, Me.tex.Tex)

        '半透明を有効にする
        If alpha = True Then dev.SetTextureStageState(0, TextureStageStates.AlphaOperation, TextureOperation.Modulate)

        'フィルタ指定
        mDX_Define.DD.dev.SetSamplerState(0, SamplerStageStates.MagFilter, filter)
        ' The same filter value is applied to magnification, minification and mipmapping and is
        ' taken as a Direct3D TextureFilter value.
        mDX_Define.DD.dev.SetSamplerState(0, SamplerStageStates.MinFilter, filter)
        mDX_Define.DD.dev.SetSamplerState(0, SamplerStageStates.MipFilter, filter)

        'レンダリングステート の設定
        If Me.Mask = MASK_ADD Then
            ' MASK_ADD and MASK_COLOR_ADD get their own render-state setup. Every other Mask
            ' value, including MASK_NONE and the three alpha masks, uses the default plate setup.
            mSetRenderState.mSetRenderState_draw_PlateTexture_Add(dev)
        ElseIf Me.Mask = MASK_COLOR_ADD Then
            mSetRenderState.mSetRenderState_draw_PlateTexture_ColorAdd(dev)
        Else
            mSetRenderState.mSetRenderState_draw_PlateTexture(dev)
        End If

        'αテストリファレ ンス値 の設定
        dev.SetRenderState(RenderStates.ReferenceAlpha, Me.ReferenceAlpha)

        'カラーの設定
        If dc.ToArgb = Color.White.ToArgb Then
            ' A pure white tint turns lighting off so texture colours show unchanged. The
            ' comparison uses ToArgb, so a white with any other alpha counts as a tint and takes
            ' the lit path.
            dev.RenderState.Lighting = False
        Else
            'Material設定
            dev.RenderState.Lighting = True
            ' Every lighting term except emissive is black, so the lit vertex colour equals dc
            ' regardless of lights or normals.
            mtrl.Diffuse = Color.Black
            mtrl.Ambient = Color.Black
            mtrl.Emissive = dc
            mtrl.Specular = Color.Black
            ' The material stays on the device after this call. Drawing uses two triangles from
            ' vertex 0, exactly the four vertices each setter writes, and alpha testing is
            ' switched off afterwards so it does not carry into later draws.
            dev.Material = mtrl
        End If

        '描画-----------------------------------------------------------------
        'ソリッドで描画
        dev.RenderState.FillMode = FillMode.Solid
        '描画
        dev.DrawPrimitives(PrimitiveType.TriangleStrip, 0, 2)
        'αテストをオフ
        dev.SetRenderState(RenderStates.AlphaTestEnable, False)
    End Sub
End Class
