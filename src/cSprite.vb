' Wraps a Direct3D sprite and its texture so callers can draw a whole image, one chip of a
' grid-divided sheet, or a stretched background, with rotation, scaling, flipping and blend modes.
' cSprite owns a Sprite and a cTexture, and each constructor builds both and disposes whatever was
' made if construction throws. Callers set the public DrawType, Turn, Symmetry, Mask and shader
' fields before calling a draw method. Each draw runs its own Begin/End pair and sets the device
' render and sampler states itself. cTexture holds the texture, its pixel size and the chip grid
' that selects the source rectangle used by draw.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Public Class cSprite
    ''' <summary>
    ''' Created together with tex in each constructor; stays Nothing when the Bitmap or
    ''' GraphicsStream argument is Nothing, because those constructors return before creating
    ''' anything.
    ''' </summary>
    Private spr As Sprite
    Private Const SPR_PATH As String = "\SPR\"
    Private Const Z_Back As Single = 1.0!
    Private Const Z_Front As Single = 0.0!

    ''' <summary>
    ''' draw treats any DrawType other than DRAWPOS_CENTER as top-left and shifts the point to the
    ''' centre, while draw_back shifts only for DRAWPOS_CENTER, moving the centre back to the
    ''' top-left.
    ''' </summary>
    Public Const DRAWPOS_LU As Integer = 0          'ﬁLﬂ¿ÇÍßïú¬ÇÈÇ∑
    Public Const DRAWPOS_CENTER As Integer = 1      '£ø›œÇÍßïú¬ÇÈÇ∑
    ''' <summary>
    ''' Flips are made by negating the drawn width and/or height, and Turn is read only by draw and
    ''' draw_back.
    ''' </summary>
    Public Const TURN_NONE As Integer = 0           '¿ÿ›ŒŸŸ∏
    Public Const TURN_LR As Integer = 1             '¿ÿ›ŒŸŸ∏(¬≤/π)
    Public Const TURN_UD As Integer = 2             '¿ÿ›ŒŸŸ∏(∏/∑º/π)
    Public Const TURN_UDLR As Integer = 3           '¿ÿ›ŒŸŸ∏(¬≤/∑º/∏/π)
    ''' <summary>
    ''' Symmetry is read only by draw_back, where it selects half- or quarter-texture mirroring;
    ''' values outside 1 to 3 draw the whole texture.
    ''' </summary>
    Public Const SYM_NONE As Integer = 0            '— Ã›ÁØ(—ÎŸ’≤Ÿ)
    Public Const SYM_LR As Integer = 1              '— Ã›ÁØ(¬≤/π)
    Public Const SYM_UD As Integer = 2              '— Ã›ÁØ(∏/∑º/π)
    Public Const SYM_UDLR As Integer = 3            '— Ã›ÁØ(¬≤/∑º/∏/π)
    ''' <summary>
    ''' draw maps each Mask value to a render-state helper, and any value outside 1 to 5 falls back
    ''' to the normal state.
    ''' </summary>
    Public Const MASK_NONE As Integer = 0           'NoMasked
    Public Const MASK_ALPHA As Integer = 1          'Alpha Mask
    Public Const MASK_ALPHA_SUB As Integer = 2      'Alpha Sub
    Public Const MASK_ALPHA_ADD As Integer = 3      'Alpha Add
    Public Const MASK_ADD As Integer = 4            'Add
    Public Const MASK_COLOR_ADD As Integer = 5      'Color Add

    ''' <summary>
    ''' Public, so callers can change its chip grid and DivNo to pick the frame that draw shows.
    ''' </summary>
    Public tex As cTexture

    Enum eSprType As Integer
        NoUse
        Normal
        Anime
        Window
        Back
    End Enum
    Enum eDrawPosition
        Center
        UL
        UR
        DL
        DR
        Up
        Down
        Left
        Right
    End Enum
    Public DrawType As Integer
    Public Turn As Integer
    Public Symmetry As Integer
    Public Mask As Integer

    ''' <summary>
    ''' Passed unchanged to mShaderManager.mShader_set on every call to draw.
    ''' </summary>
    Public shader_no As Integer
    Public shader_param As Vector4

    ''' <summary>
    ''' A Nothing bitmap returns at once, leaving spr and tex Nothing. The cTexture constructors
    ''' catch their own errors, so a texture failure leaves tex without a usable texture rather than
    ''' throwing here.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByRef bmp As Bitmap)
        If bmp Is Nothing Then
            Exit Sub
        End If
        Try
            spr = New Sprite(dev)
            tex = New cTexture(dev, bmp)
        Catch ex As Exception
            If Not spr Is Nothing Then spr.Dispose()
            If Not tex Is Nothing AndAlso Not tex.Tex Is Nothing Then tex.Tex.Dispose()
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the Bitmap constructor, for an image already held in a GraphicsStream.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByRef gs As Microsoft.DirectX.GraphicsStream)
        If gs Is Nothing Then
            Exit Sub
        End If
        Try
            spr = New Sprite(dev)
            tex = New cTexture(dev, gs)
        Catch ex As Exception
            If Not spr Is Nothing Then spr.Dispose()
            If Not tex.Tex Is Nothing Then tex.Tex.Dispose()
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' There is no early return: a missing or unreadable file does not throw, because cTexture
    ''' catches the error and leaves tex.Tex Nothing with a 1×1 grid.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByVal filename As String)
        Try
            spr = New Sprite(dev)
            tex = New cTexture(dev, filename)
        Catch ex As Exception
            If Not spr Is Nothing Then spr.Dispose()
            If Not tex Is Nothing AndAlso Not tex.Tex Is Nothing Then tex.Tex.Dispose()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty w×h render-target texture whose grid is one chip covering all of it.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByVal w As Integer, ByVal h As Integer)
        Try
            spr = New Sprite(dev)
            tex = New cTexture(dev, w, h)
        Catch ex As Exception
            If Not spr Is Nothing Then spr.Dispose()
            If Not tex Is Nothing AndAlso Not tex.Tex Is Nothing Then tex.Tex.Dispose()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets both references to Nothing after disposing them, so a second call does nothing; the
    ''' cTexture object itself stays, with its size and grid values.
    ''' </summary>
    Public Sub dispose()
        If Not spr Is Nothing Then
            spr.Dispose()
            spr = Nothing
        End If
        If Not tex Is Nothing AndAlso Not tex.Tex Is Nothing Then
            tex.Tex.Dispose()
            tex.Tex = Nothing
        End If
    End Sub

    ''' <summary>
    ''' An empty name gives an empty string rather than the bare folder; otherwise the name is
    ''' appended to the \SPR\ folder under mFile_GetCurrentDirectry(), with no check that the file
    ''' exists.
    ''' </summary>
    Public Function mSpr_GetFullPath(ByVal inFileName As String) As String
        If inFileName = "" Then
            mSpr_GetFullPath = ""
        Else
            mSpr_GetFullPath = mFile_GetCurrentDirectry() & SPR_PATH & inFileName
        End If
    End Function
    Public Function mSpr_GetPath() As String
        mSpr_GetPath = mFile_GetCurrentDirectry() & SPR_PATH
    End Function

    Public Sub load_fromFile(ByVal FileName As String, ByVal transparent As Color)

    End Sub

    ''' <summary>
    ''' Returns mip level 0 of the texture, or Nothing if that fails for any reason, including a
    ''' missing texture.
    ''' </summary>
    Public Function getSurface() As Surface
        Try
            getSurface = tex.Tex.GetSurfaceLevel(0)
        Catch ex As Exception
            getSurface = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Draws the whole texture at its own size, with x,y as the top-left corner of the unrotated
    ''' image. The rotation centre is the texture centre, and the position is offset by the same
    ''' half size. Uses the sprite's built-in alpha blending and ignores Mask, Turn, the shader
    ''' fields and the chip grid.
    ''' </summary>
    Public Sub draw_simple(ByVal x As Single, ByVal y As Single, ByVal angle As Single)
        spr.Begin(SpriteFlags.AlphaBlend)
        Dim pos As New Vector3(x, y, Z_Back)
        Dim r As Single = Geometry.DegreeToRadian(angle) '»Ÿ±∞“—Ÿ∞ŸÇ±µ—Ÿ∞ŸŸ
        Dim sc As New Point(tex.TexSize.Width / 2, tex.TexSize.Height / 2)
        Dim tc As New PointF(x + sc.X, y + sc.Y)
        spr.Draw2D(tex.Tex, sc, r, tc, Color.White)
        spr.End()
    End Sub

    ''' <summary>
    ''' Draws the current chip, tex.DivNo, scaled to size and tinted by draw_c, using the chosen
    ''' blend mode, shader and filter. Example: with DrawType DRAWPOS_LU, x = 10 and size.Width =
    ''' 64, x becomes 42, the chip's centre.
    ''' </summary>
    Public Sub draw(ByVal x As Single, ByVal y As Single, ByVal angle As Single, ByVal size As SizeF, ByVal filter As Integer, ByVal draw_c As Color)
        If DrawType <> cSprite.DRAWPOS_CENTER Then
            x += size.Width / 2
            y += size.Height / 2
        End If
        ' Negating a size mirrors the chip about the draw point, which is already the centre, so
        ' unlike draw_back no position change is needed.
        If Turn = cSprite.TURN_LR Then size.Width = -size.Width
        If Turn = cSprite.TURN_UD Then size.Height = -size.Height
        If Turn = cSprite.TURN_UDLR Then
            size.Width = -size.Width
            size.Height = -size.Height
        End If

        spr.Begin(SpriteFlags.None)

        ' The shader and render states are set after Begin, so they are in place for the Draw2D
        ' call below.
        mShaderManager.mShader_set(spr.Device, shader_no, shader_param)

        If Mask = cSprite.MASK_ALPHA Then
            mSetRenderState_draw_MaskAlpha(DD.dev)
        ElseIf Mask = cSprite.MASK_ALPHA_SUB Then
            mSetRenderState_draw_MaskSub(DD.dev)
        ElseIf Mask = cSprite.MASK_ALPHA_ADD Then
            mSetRenderState_draw_MaskAdd(DD.dev)
        ElseIf Mask = cSprite.MASK_ADD Then
            mSetRenderState_draw_Add(DD.dev)
        ElseIf Mask = cSprite.MASK_COLOR_ADD Then
            mSetRenderState_draw_ColorAdd(DD.dev)
        Else
            mSetRenderState_draw_Normal(DD.dev)
        End If

        ' The same filter value is used for magnification, minification and mip filtering on stage
        ' 0.
        DD.dev.SetSamplerState(0, SamplerStageStates.MagFilter, filter)
        DD.dev.SetSamplerState(0, SamplerStageStates.MinFilter, filter)
        DD.dev.SetSamplerState(0, SamplerStageStates.MipFilter, filter)

        Dim r As Single = Geometry.DegreeToRadian(angle) '»Ÿ±∞“—Ÿ∞ŸÇ±µ—Ÿ∞ŸŸ
        ' The rotation centre is the middle of one chip, in source pixels. Example: a 256×128
        ' texture split 4×2 gives sc = (32, 32).
        Dim sc As New Point(tex.TexSize.Width / (2 * tex.DivW), tex.TexSize.Height / (2 * tex.DivH))
        Dim sp As Rectangle = tex.getRectangle_Sprite()
        Dim ps As PointF = New PointF(x, y)
        ' A zero width or height skips only the Draw2D call; Begin/End still run and the device
        ' states stay changed.
        If size.Width <> 0 And size.Height <> 0 Then
            spr.Draw2D(tex.Tex, sp, size, sc, r, ps, draw_c)
        End If
        spr.End()

    End Sub

    ''' <summary>
    ''' Draws the whole texture as a background stretched to size. x,y is the top-left corner unless
    ''' DrawType is DRAWPOS_CENTER. save_f picks one of two fixed blend setups, and Mask and the
    ''' shader fields are not applied.
    ''' </summary>
    Public Sub draw_back(ByVal x As Single, ByVal y As Single, ByVal angle As Single, ByVal size As SizeF, ByVal filter As Integer, ByVal save_f As Boolean)

        If DrawType = cSprite.DRAWPOS_CENTER Then
            x -= size.Width / 2
            y -= size.Height / 2
        End If
        ' Each flip first moves the origin to the far edge, so the mirrored image still covers x
        ' to x + size.
        If Turn = cSprite.TURN_LR Then
            x += size.Width
            size.Width = -size.Width
        End If
        If Turn = cSprite.TURN_UD Then
            y += size.Height
            size.Height = -size.Height
        End If
        If Turn = cSprite.TURN_UDLR Then
            x += size.Width
            y += size.Height
            size.Width = -size.Width
            size.Height = -size.Height
        End If

        '#### »Ÿ±∞“ØŸÇ»§–√
        spr.Begin(SpriteFlags.None)

        DD.dev.SetRenderState(RenderStates.ZEnable, False)
        DD.dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        DD.dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, False)
        If save_f = True Then
            DD.dev.SetRenderState(RenderStates.BlendOperation, 5)
            DD.dev.SetRenderState(RenderStates.AlphaBlendOperation, 5)
            DD.dev.SetRenderState(RenderStates.SourceBlend, 2)
            DD.dev.SetRenderState(RenderStates.AlphaSourceBlend, 2)
            DD.dev.SetRenderState(RenderStates.DestinationBlend, 1)
            DD.dev.SetRenderState(RenderStates.AlphaDestinationBlend, 1)
        Else
            DD.dev.SetRenderState(RenderStates.BlendOperation, 1)
            DD.dev.SetRenderState(RenderStates.AlphaBlendOperation, 1)
            DD.dev.SetRenderState(RenderStates.SourceBlend, 5)
            DD.dev.SetRenderState(RenderStates.AlphaSourceBlend, 5)
            DD.dev.SetRenderState(RenderStates.DestinationBlend, 6)
            DD.dev.SetRenderState(RenderStates.AlphaDestinationBlend, 7)
        End If

        DD.dev.SetSamplerState(0, SamplerStageStates.MagFilter, filter)
        DD.dev.SetSamplerState(0, SamplerStageStates.MinFilter, filter)
        DD.dev.SetSamplerState(0, SamplerStageStates.MipFilter, filter)

        Dim pos As New Vector3(x, y, Z_Front)

        Dim r As Single = Geometry.DegreeToRadian(angle) '»Ÿ±∞“—Ÿ∞ŸÇ±µ—Ÿ∞ŸŸ
        ' sc is the texture centre, and the offsets make ps come out at x + size.Width/2, y +
        ' size.Height/2. Example: x = 0, size.Width = 200 and a 100-pixel-wide texture give sc.X =
        ' 50, offset_x = -50 and ps.X = 100.
        Dim sc As New Point(tex.TexSize.Width / 2, tex.TexSize.Height / 2)
        Dim offset_x As Single = sc.X - size.Width / 2
        Dim offset_y As Single = sc.Y - size.Height / 2
        If Symmetry = cSprite.SYM_NONE Then
            Dim sp As Rectangle = New Rectangle(0, 0, tex.TexSize.Width, tex.TexSize.Height)
            Dim ps As PointF = New PointF(x + sc.X - offset_x, y + sc.Y - offset_y)
            spr.Draw2D(tex.Tex, sp, size, sc, r, ps, Color.White)
        ElseIf Symmetry = cSprite.SYM_LR Then
            Dim size2 As SizeF = New SizeF(size.Width / 2, size.Height)
            Dim sp As Rectangle = New Rectangle(0, 0, tex.TexSize.Width / 2, tex.TexSize.Height)
            Dim ps As PointF = New PointF(x + sc.X - offset_x, y + sc.Y - offset_y)
            spr.Draw2D(tex.Tex, sp, size2, sc, r, ps, Color.White)
            Dim size2_2 As SizeF = New SizeF(-size2.Width, size2.Height)
            Dim ps2 As PointF = New PointF(ps.X, ps.Y)
            spr.Draw2D(tex.Tex, sp, size2_2, sc, r, ps2, Color.White)
        ElseIf Symmetry = cSprite.SYM_UD Then
            Dim size2 As SizeF = New SizeF(size.Width, size.Height / 2)
            Dim sp As Rectangle = New Rectangle(0, 0, tex.TexSize.Width, tex.TexSize.Height / 2)
            Dim ps As PointF = New PointF(x + sc.X - offset_x, y + sc.Y - offset_y)
            spr.Draw2D(tex.Tex, sp, size2, sc, r, ps, Color.White)
            Dim size2_2 As SizeF = New SizeF(size2.Width, -size2.Height)
            Dim ps2 As PointF = New PointF(ps.X, ps.Y)
            spr.Draw2D(tex.Tex, sp, size2_2, sc, r, ps2, Color.White)
        ElseIf Symmetry = cSprite.SYM_UDLR Then
            Dim size2 As SizeF = New SizeF(size.Width / 2, size.Height / 2)
            Dim sp As Rectangle = New Rectangle(0, 0, tex.TexSize.Width / 2, tex.TexSize.Height / 2)
            Dim ps As PointF = New PointF(x + sc.X - offset_x, y + sc.Y - offset_y)
            spr.Draw2D(tex.Tex, sp, size2, sc, r, ps, Color.White)
            Dim size2_lr As SizeF = New SizeF(-size2.Width, size2.Height)
            Dim ps2_lr As PointF = New PointF(ps.X, ps.Y)
            spr.Draw2D(tex.Tex, sp, size2_lr, sc, r, ps2_lr, Color.White)
            Dim size2_ud As SizeF = New SizeF(size2.Width, -size2.Height)
            Dim ps2_ud As PointF = New PointF(ps.X, ps.Y)
            spr.Draw2D(tex.Tex, sp, size2_ud, sc, r, ps2_ud, Color.White)
            Dim size2_lrud As SizeF = New SizeF(-size2.Width, -size2.Height)
            Dim ps2_lrud As PointF = New PointF(ps.X, ps.Y)
            spr.Draw2D(tex.Tex, sp, size2_lrud, sc, r, ps2_lrud, Color.White)
        Else
            Dim sp As Rectangle = New Rectangle(0, 0, tex.TexSize.Width, tex.TexSize.Height)
            Dim ps As PointF = New PointF(x + sc.X - offset_x, y + sc.Y - offset_y)
            spr.Draw2D(tex.Tex, sp, size, sc, r, ps, Color.White)
        End If
        spr.End()
    End Sub


End Class

''' <summary>
''' Holds one texture, its pixel size and a grid that splits it into DivW×DivH chips, numbered row
''' by row from 0 through DivNo.
''' </summary>
Public Class cTexture
    Public Tex As Texture
    Public TexSize As Size
    Public DivW As Integer
    Public DivH As Integer
    Public DivNo As Integer
    Public ChipSizeF As SizeF

    ''' <summary>
    ''' Errors are caught and not rethrown: any texture created is disposed, and TexSize and the
    ''' grid keep their default values.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByRef bmp As Bitmap)
        Try
            mTexture_Set(dev, Tex, bmp)
            TexSize = New Size(bmp.Width, bmp.Height)
            Call setDiv(1, 1)
        Catch ex As Exception
            If Not Tex Is Nothing Then Tex.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The size comes from the level 0 description, because there is no bitmap to measure.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByVal gs As Microsoft.DirectX.GraphicsStream)
        Try
            mTexture_Set_gs(dev, Tex, gs)
            Dim sd As SurfaceDescription = Tex.GetLevelDescription(0)
            TexSize = New Size(sd.Width, sd.Height)
            Call setDiv(1, 1)
        Catch ex As Exception
            If Not Tex Is Nothing Then Tex.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The bitmap is needed only for the upload and is disposed by Using. On failure, Tex is set to
    ''' Nothing and setDiv resets the grid to 1×1 with zero chip size, so later calls see defined
    ''' values.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByVal filename As String)
        Try
            Using bmp As New Bitmap(filename)
                mTexture_Set(dev, Tex, bmp)
                TexSize = New Size(bmp.Width, bmp.Height)
            End Using
            Call setDiv(1, 1)
        Catch ex As Exception
            If Not Tex Is Nothing Then Tex.Dispose()
            Tex = Nothing
            Call setDiv(1, 1)
        End Try
    End Sub

    ''' <summary>
    ''' mTexture_createRenderTarget receives only the size; dev is not passed on.
    ''' </summary>
    Public Sub New(ByRef dev As Device, ByVal w As Integer, ByVal h As Integer)
        Try
            Tex = mTexture_createRenderTarget(w, h)
            TexSize = New Size(w, h)
            Call setDiv(1, 1)
        Catch ex As Exception
            If Not Tex Is Nothing Then Tex.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Splits the texture into a w×h grid and selects chip 0. Chip sizes go through Size, so they
    ''' are rounded to whole pixels: 100 / 3 gives 33. A missing texture gives a 1×1 grid with zero
    ''' chip size. A zero w or h gives an infinite quotient, which the Integer conversion rejects
    ''' with an exception.
    ''' </summary>
    Public Sub setDiv(ByVal w As Integer, ByVal h As Integer)
        If Tex Is Nothing Then
            DivW = 1
            DivH = 1
            DivNo = 0
            ChipSizeF = New Size(0, 0)
            Exit Sub
        End If
        DivW = w
        DivH = h
        DivNo = 0
        ChipSizeF = New Size(TexSize.Width / w, TexSize.Height / h)
    End Sub

    ''' <summary>
    ''' Same as setDiv, except that the chip size is a fraction of the whole texture, so a 4×2 grid
    ''' gives 0.25 × 0.5.
    ''' </summary>
    Public Sub setDiv_3D(ByVal w As Integer, ByVal h As Integer)
        If Tex Is Nothing Then
            DivW = 1
            DivH = 1
            DivNo = 0
            ChipSizeF = New Size(0, 0)
            Exit Sub
        End If
        DivW = w
        DivH = h
        DivNo = 0
        ChipSizeF = New SizeF(1.0! / w, 1.0! / h)
    End Sub

    ''' <summary>
    ''' Chips run left to right, then top to bottom. Example: DivW = 4, DivNo = 6 and 64×64 chips
    ''' give column 2, row 1 and the rectangle (128, 64, 64, 64).
    ''' </summary>
    Public Function getRectangle_Sprite() As Rectangle
        Dim x As Single = (DivNo Mod DivW) * ChipSizeF.Width
        Dim y As Single = Math.Floor(DivNo / DivW) * ChipSizeF.Height
        Dim w As Single = ChipSizeF.Width
        Dim h As Single = ChipSizeF.Height
        getRectangle_Sprite = New Rectangle(x, y, w, h)
    End Function

    ''' <summary>
    ''' Uses the same lookup for chip no, but the RectangleF's Width and Height receive the right
    ''' and bottom edges (x + chip width, y + chip height). Example: with setDiv_3D(4, 2) and no =
    ''' 5, the values are 0.25, 0.5, 0.5 and 1.0.
    ''' </summary>
    Public Function getRectangle_PlateTexture(ByVal no As Integer) As RectangleF
        Dim x As Single = (no Mod DivW) * ChipSizeF.Width
        Dim y As Single = Math.Floor(no / DivW) * ChipSizeF.Height
        Dim w As Single = x + ChipSizeF.Width
        Dim h As Single = y + ChipSizeF.Height
        getRectangle_PlateTexture = New RectangleF(x, y, w, h)
    End Function
End Class
