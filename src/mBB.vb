' Loads billboard sprites into the ModelBB array and draws them. Loading keeps the source bitmap,
' makes black transparent in a clone, uploads the clone as a managed texture, and cuts the texture
' into a DivW by DivH grid of cells. Each cell gets its own four-vertex buffer: a quad centred on
' the origin whose UVs cover only that cell. Each DrawBB call advances every loaded slot's
' animation, asks Get_AniXY which cell to show, and draws that cell's quad as a two-triangle
' strip. A slot with no buffers is skipped, so ModelLoadBillBoard must run before its slot is
' drawn.
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Drawing

Module mBB
    ''' <summary>
    ''' BB_MAX 0 and ModelBB(0) give a single slot; DrawBB loops 0 To BB_MAX, so the constant and
    ''' the array bounds must grow together.
    ''' </summary>
    Public Const BB_MAX As Integer = 0
    Public ModelBB(0) As stModelBillBoard
    Public Sub ModelLoadBillBoard(ByVal No As Integer, ByRef Path As String, ByRef TexDiv As Size, ByRef Pattern As eAniPattern, Optional ByRef Name As String = "")
        ' The loaded bitmap stays in the slot so ModelBB_ChangeTransparent can rebuild the texture
        ' later; No must be within ModelBB's bounds.
        ModelBB(No).bmp = New System.Drawing.Bitmap(Path)
        Call ModelLoadBillBoard_Sub(ModelBB(No), TexDiv, Pattern, Name)

    End Sub
    Private Sub ModelLoadBillBoard_Sub(ByRef BB As stModelBillBoard, ByRef TexDiv As Size, ByRef Pattern As eAniPattern, Optional ByRef Name As String = "")
        Dim bmp As System.Drawing.Bitmap

        'BMPクローン
        bmp = CType(BB.bmp.Clone, System.Drawing.Bitmap)

        mAnimation.mInit_Ani(BB.Ani)
        ' TexSize must be filled in before Set_BB_Texture, which derives the quad size from it.
        BB.stTex.TexSize.Width = bmp.Size.Width
        BB.stTex.TexSize.Height = bmp.Size.Height

        Call Set_BB_Texture(BB, TexDiv)

        BB.Trans.Scale = mDX_Define.Vec111
        ' Black is stored as the key colour, then turned back into a Color through its ARGB
        ' integer to mark those pixels transparent.
        BB.TP.C = Color.Black
        bmp.MakeTransparent(Color.FromArgb(CInt(BB.TP.GetInteger)))

        '背景透過----------------------------------------------------------------
        BB.stTex.Tex = Texture.FromBitmap(DD.dev, bmp, Usage.None, Pool.Managed)
        ' The clone is only needed for the upload; BB.bmp is kept.
        bmp.Dispose()
        '------------------------------------------------------------------------

        BB.Ani.Div.Width = BB.stTex.DivW
        BB.Ani.Div.Height = BB.stTex.DivH
        mAni_SetPattern(BB.Ani, BB.Ani.Div, Pattern)
        BB.Visible = True
        BB.Gravity = False
        BB.Light = False

        BB.Ani.Enable = True


    End Sub

    Public Sub ModelBB_ChangeTransparent(ByRef BB As stModelBillBoard)

        Dim bmp As System.Drawing.Bitmap

        'BMPクローン
        bmp = CType(BB.bmp.Clone, System.Drawing.Bitmap)
        bmp.MakeTransparent(CType(BB.TP.C, System.Drawing.Color))
        If Not BB.stTex.Tex Is Nothing Then BB.stTex.Tex.Dispose()
        BB.stTex.Tex = Texture.FromBitmap(DD.dev, bmp, Usage.None, Pool.Managed)
        bmp.Dispose()

    End Sub

    Public Sub Set_BB_Texture(ByRef BB As stModelBillBoard, ByRef TexDiv As Size)
        BB.stTex.DivW = CInt(TexDiv.Width)
        BB.stTex.DivH = CInt(TexDiv.Height)
        ' With a 4 by 2 grid each cell spans 0.25 of the texture in U and 0.5 in V.
        BB.stTex.ChipSizeF.Width = CSng(1.0F / TexDiv.Width)
        BB.stTex.ChipSizeF.Height = CSng(1.0F / TexDiv.Height)
        'Vertex設定
        'Scale設定
        BB.SizeF.Width = CSng(((BB.stTex.TexSize.Width / TexDiv.Width) / 100))
        BB.SizeF.Height = CSng(((BB.stTex.TexSize.Height / TexDiv.Height) / 100))
        ' The coloured variant is used, so loaded billboards carry diffuse vertex colour.
        Call mBB.Create_Vbuf_BB_C(BB, Color.White)

    End Sub
    Public Sub Create_Vbuf_BB(ByRef BB As stModelBillBoard)
        Dim x, y As Integer
        Dim VbufCnt As Integer = 0
        ' One buffer per cell, indexed (column, row), for the untextured-colour vertex layout.
        ReDim BB.Vbuf(BB.stTex.DivW - 1, BB.stTex.DivH - 1)
        For x = 0 To BB.stTex.DivW - 1
            For y = 0 To BB.stTex.DivH - 1
                Call Set_Vbuf_BB(BB, x, y, VbufCnt)
                VbufCnt += 1
            Next
        Next
    End Sub
    Public Sub Set_Vbuf_BB(ByRef BB As stModelBillBoard, ByRef X As Integer, ByRef Y As Integer, ByVal VbufCnt As Integer)
        Dim Top_left As New Vector3()
        Dim Top_right As New Vector3()
        Dim Bottom_left As New Vector3()
        Dim Bottom_right As New Vector3()
        Dim left_u As Single
        Dim right_u As Single
        Dim top_v As Single
        Dim bottom_v As Single
        Dim Vertex(3) As CustomVertex.PositionTextured

        ' The quad lies in the XY plane with Y up, centred on the origin, so its position comes
        ' entirely from the world transform.
        Top_left = New Vector3(-(BB.SizeF.Width), BB.SizeF.Height, 0)
        Top_right = New Vector3(BB.SizeF.Width, BB.SizeF.Height, 0)
        Bottom_left = New Vector3(-(BB.SizeF.Width), -(BB.SizeF.Height), 0)
        Bottom_right = New Vector3(BB.SizeF.Width, -(BB.SizeF.Height), 0)

        '---JugeParam---         
        left_u = BB.stTex.ChipSizeF.Width * CSng(X)
        right_u = left_u + BB.stTex.ChipSizeF.Width
        top_v = BB.stTex.ChipSizeF.Height * CSng(Y)
        bottom_v = top_v + BB.stTex.ChipSizeF.Height
        '---CUSTOMVERTEX---
        Vertex(0) = New CustomVertex.PositionTextured(Top_left, left_u, top_v)
        Vertex(1) = New CustomVertex.PositionTextured(Top_right, right_u, top_v)
        Vertex(2) = New CustomVertex.PositionTextured(Bottom_left, left_u, bottom_v)
        Vertex(3) = New CustomVertex.PositionTextured(Bottom_right, right_u, bottom_v)
        ' The managed pool keeps a system-memory copy, so Direct3D restores the contents after a
        ' device reset.
        BB.Vbuf(X, Y) = New VertexBuffer(GetType(CustomVertex.PositionTextured), Vertex.Length, mDX_Define.DD.dev, Usage.None, VertexFormats.Position Or VertexFormats.Texture1, Pool.Managed)


        ' Lock(0, 0) maps the whole buffer; the Unlock comes before the stream is disposed at End
        ' Using.
        Using f As GraphicsStream = BB.Vbuf(X, Y).Lock(0, 0, LockFlags.None)
            f.Write(Vertex)
            BB.Vbuf(X, Y).Unlock()
        End Using

    End Sub

    Public Sub Create_Vbuf_BB_C(ByRef BB As stModelBillBoard, ByRef inColor As Color)
        Dim x, y As Integer
        Dim VbufCnt As Integer = 0
        ' One buffer per cell, indexed (column, row), with a diffuse colour in each vertex.
        ReDim BB.Vbuf(BB.stTex.DivW - 1, BB.stTex.DivH - 1)
        For x = 0 To BB.stTex.DivW - 1
            For y = 0 To BB.stTex.DivH - 1
                Call Set_Vbuf_BB_C(BB, inColor, x, y, VbufCnt)
                VbufCnt += 1
            Next
        Next
    End Sub
    Public Sub Set_Vbuf_BB_C(ByRef BB As stModelBillBoard, ByRef inColor As Color, ByRef X As Integer, ByRef Y As Integer, ByVal VbufCnt As Integer)
        Dim Top_left As New Vector3()
        Dim Top_right As New Vector3()
        Dim Bottom_left As New Vector3()
        Dim Bottom_right As New Vector3()
        Dim left_u As Single
        Dim right_u As Single
        Dim top_v As Single
        Dim bottom_v As Single
        Dim Vertex(3) As CustomVertex.PositionColoredTextured

        Top_left = New Vector3(-(BB.SizeF.Width), BB.SizeF.Height, 0)
        Top_right = New Vector3(BB.SizeF.Width, BB.SizeF.Height, 0)
        Bottom_left = New Vector3(-(BB.SizeF.Width), -(BB.SizeF.Height), 0)
        Bottom_right = New Vector3(BB.SizeF.Width, -(BB.SizeF.Height), 0)

        '---JugeParam---

        With BB.stTex.ChipSizeF
            left_u = .Width * CSng(X)
            right_u = left_u + .Width
            top_v = .Height * CSng(Y)
            bottom_v = top_v + .Height


            '---CUSTOMVERTEX---
            Dim iC As Integer = System.Drawing.Color.FromArgb(20, CInt(inColor.R), CInt(inColor.G), CInt(inColor.B)).ToArgb
            '-Color-　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　U.V座標
            Vertex(0) = New CustomVertex.PositionColoredTextured(Top_left, iC, left_u, top_v)
            Vertex(1) = New CustomVertex.PositionColoredTextured(Top_right, iC, right_u, top_v)
            Vertex(2) = New CustomVertex.PositionColoredTextured(Bottom_left, iC, left_u, bottom_v)
            Vertex(3) = New CustomVertex.PositionColoredTextured(Bottom_right, iC, right_u, bottom_v)
        End With

        ' The Diffuse flag matches the colour field in PositionColoredTextured.
        BB.Vbuf(X, Y) = New VertexBuffer(GetType(CustomVertex.PositionColoredTextured), Vertex.Length, mDX_Define.DD.dev, Usage.None, VertexFormats.Position Or VertexFormats.Texture1 Or VertexFormats.Diffuse, Pool.Managed)


        Using f As GraphicsStream = BB.Vbuf(X, Y).Lock(0, 0, LockFlags.None)
            f.Write(Vertex)
            BB.Vbuf(X, Y).Unlock()
        End Using

    End Sub
    Public Sub Dispose_ModelBB(ByRef Model() As stModelBillBoard)
        Dim x, y As Integer
        ' For each element this releases every cell buffer, then the bitmap, then the texture.
        If Not Model Is Nothing Then
            For i As Integer = 0 To Model.Length - 1

                With Model(i)

                    If Not .Vbuf Is Nothing Then
                        For x = 0 To UBound(.Vbuf, 1)
                            For y = 0 To UBound(.Vbuf, 2)
                                .Vbuf(x, y).Dispose()
                            Next
                        Next
                    End If
                End With
                If Not Model(i).bmp Is Nothing Then Model(i).bmp.Dispose()
                mTexture_DisposeOne(Model(i).stTex.Tex)
            Next
            ' Model is ByRef, so the caller's array variable becomes Nothing; for ModelBB this
            ' makes DrawBB draw nothing.
            Model = Nothing
        End If
    End Sub

    Public Sub DrawBB()
        Dim i As Integer
        If Not ModelBB Is Nothing Then
            ' The billboard vertices carry no normals, so lighting is turned off for all of them.
            mDX_Define.DD.dev.RenderState.Lighting = False
            For i = 0 To BB_MAX
                With ModelBB(i)
                End With
                Call DrawBB_sub(ModelBB(i))
            Next
        End If
    End Sub
    Private Sub DrawBB_sub(ByRef BB As stModelBillBoard)
        If Not BB.Vbuf Is Nothing Then


            ' The animation advances on every draw of a loaded slot, even when it is not visible.
            Call mAni_NextAni_Sub(BB.Ani)
            mDX_Define.DD.dev.RenderState.AlphaBlendEnable = True


            '------------------------------------------------------------------------------------------------
            '------------------------------------------------------------------------------------------------
            Dim NT As New D3Trans
            ' D3Trans is a structure, so NT is a copy, and raising its Y does not move the stored
            ' BB.Trans.
            NT = BB.Trans
            ' The raise equals the cell's V fraction, for example 0.5 for a texture of two rows.
            NT.Pos.Y += BB.stTex.ChipSizeF.Height

            Call mDX_Define.DD.SetTrans_BB(NT)

            Static sv As System.Drawing.Point
            ' The returned cell must lie within 0 to DivW - 1 and 0 to DivH - 1, or the Vbuf index
            ' below fails.
            sv = mDX_Define.DD.Get_AniXY(BB)
            ' The format is read from cell (0,0); every cell is built by the same routine, so they
            ' all share it.
            mDX_Define.DD.dev.VertexFormat = BB.Vbuf(0, 0).Description.VertexFormat
            mDX_Define.DD.dev.SetStreamSource(0, BB.Vbuf(sv.X, sv.Y), 0)

            ' Hidden billboards still bind a stream and advance; only the texture setup and draw
            ' are skipped.
            If BB.Visible = True Then
                mDX_Define.DD.dev.SetTexture(0, BB.stTex.Tex)
                mDX_Define.DD.dev.SetTexture(1, BB.stTexFilter.Tex)
                mDX_Define.DD.dev.RenderState.FillMode = FillMode.Solid
                ' Four strip vertices from offset 0 form two triangles, one quad.
                mDX_Define.DD.dev.DrawPrimitives(PrimitiveType.TriangleStrip, 0, 2)

            End If
            '--End------------------------------------------------------------------------------------------
        End If
    End Sub

End Module
