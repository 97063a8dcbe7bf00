' Sets named groups of Direct3D blend, cull, depth and alpha-test render states for different
' drawing modes. In each blend, the pixel becomes source × SourceBlend combined by BlendOperation
' with destination × DestinationBlend. With SeparateAlphaBlendEnabled on, the alpha channel uses
' its own Alpha* factors and operation instead. States persist on the device until changed, so a
' call resets only the states it lists. The first four modes leave culling, depth and alpha
' testing as the previous call left them. Only the PlateTexture modes enable alpha testing, and no
' routine here turns it off again.
Imports Microsoft.DirectX.Direct3D
Module mSetRenderState



#Region "  mSetRenderState_draw  "

    ''' <summary>
    ''' 通常の描画完全不透明
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_Normal(ByRef dev As Device)
        ' Classic transparency: color = src·a + dest·(1−a), so a = 0.25 keeps a quarter of the new
        ' pixel and three quarters of the old; alpha adds srcA + destA, saturating at 1.
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.SourceAlpha)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.InvSourceAlpha)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)
    End Sub

    ''' <summary>
    ''' 通常の描画   透明度考慮
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_MaskAlpha(ByRef dev As Device)
        ' The Max of src·a and dest·0 is just src·a, and alpha is srcA·1 + destA·0, so the target
        ' is replaced by the premultiplied source: color 0.8 at a = 0.5 writes 0.4 with alpha 0.5.
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Max)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.SourceAlpha)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.Zero)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.Zero)
    End Sub

    ''' <summary>
    ''' 減算描画   透明度考慮
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_MaskSub(ByRef dev As Device)
        ' Reverse subtract computes dest·factor − src·factor. Color is dest·1 − src·0 and stays as
        ' it was, while alpha becomes destA·destA − srcA: destA 0.8 and srcA 0.3 give 0.64 − 0.3 =
        ' 0.34, and the result never goes below 0.
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.RevSubtract)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.RevSubtract)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.Zero)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.DestinationAlpha)
    End Sub

    ''' <summary>
    ''' 加算描画   透明度考慮    マスク処理と同じ
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_MaskAdd(ByRef dev As Device)
        ' Color again keeps the destination (src·0 + dest·1), while alpha becomes srcA +
        ' destA·destA, so destA 0.5 and srcA 0.3 give 0.55, capped at 1. Only the target's alpha
        ' channel changes.
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.Zero)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.DestinationAlpha)
    End Sub

    ''' <summary>
    ''' メッシュ用
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_Mesh(ByRef dev As Device)

        ' Both faces are drawn, depth testing is on, and vertex colors are ignored, so lit meshes
        ' take their colors from the material.
        dev.SetRenderState(RenderStates.CullMode, Cull.None)
        dev.SetRenderState(RenderStates.ZEnable, True)
        dev.SetRenderState(RenderStates.ColorVertex, False)

        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.SourceAlpha)
        ' Alpha uses SourceAlpha as its source factor, so the written alpha is srcA² + destA.
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.SourceAlpha)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.InvSourceAlpha)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)
        ' Turns on the specular term that the material's Specular and SpecularSharpness feed.
        dev.SetRenderState(RenderStates.SpecularEnable, True)

    End Sub

    ''' <summary>
    ''' 基本的なレンダリング
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_Add(ByRef dev As Device)

        dev.SetRenderState(RenderStates.CullMode, Cull.None)
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.ZEnable, True)
        ' ColorVertex on lets vertex colors take part in lighting, unlike the mesh mode.
        dev.SetRenderState(RenderStates.ColorVertex, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.SourceAlpha)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.SourceAlpha)
        ' Additive: color = src·a + dest, so src 0.6 at a = 0.5 over dest 0.3 gives 0.6; the
        ' destination is never darkened.
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)
    End Sub


    ''' <summary>
    ''' 色のみ加算
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_ColorAdd(ByRef dev As Device)

        dev.SetRenderState(RenderStates.CullMode, Cull.None)
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.ZEnable, True)
        dev.SetRenderState(RenderStates.ColorVertex, True)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        ' A plain add of color, src + dest, while alpha is srcA·0 + destA, so the target's alpha
        ' stays as it was.
        dev.SetRenderState(RenderStates.SourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.Zero)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)
    End Sub
#End Region

#Region "  mSetRenderState_PlateTexture  "
#If True Then
    ''' <summary>
    ''' 通常通りの立方体レンダリング ( ライティングはなし )
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_PlateTexture(ByRef dev As Device)

        ' Alpha testing drops any pixel whose alpha is not greater than the device's reference
        ' alpha, which none of these routines set; dropped texels also write no depth value.
        dev.SetRenderState(RenderStates.AlphaTestEnable, True)
        dev.SetRenderState(RenderStates.AlphaFunction, Compare.Greater)
        dev.SetRenderState(RenderStates.CullMode, Cull.None)
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        ' With separate alpha blending off, the alpha channel reuses the color factors and
        ' operation, so the Alpha* settings below have no effect until a later mode turns it back
        ' on.
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, False)
        dev.SetRenderState(RenderStates.ZEnable, True)
        dev.SetRenderState(RenderStates.ColorVertex, False)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.SourceAlpha)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.SourceAlpha)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.InvSourceAlpha)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)
    End Sub

    ''' <summary>
    ''' 加算
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_PlateTexture_Add(ByRef dev As Device)
        dev.SetRenderState(RenderStates.AlphaTestEnable, True)
        dev.SetRenderState(RenderStates.AlphaFunction, Compare.Greater)
        dev.SetRenderState(RenderStates.CullMode, Cull.None)
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, False)
        dev.SetRenderState(RenderStates.ZEnable, True)
        dev.SetRenderState(RenderStates.ColorVertex, False)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        ' One/One with separate alpha off adds both the color and the alpha of source and
        ' destination, while the alpha test still discards texels at or below the reference.
        dev.SetRenderState(RenderStates.SourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)

    End Sub

    ''' <summary>
    ''' 色のみ加算
    ''' </summary>
    ''' <param name="dev">dev デバイス</param>
    ''' <remarks></remarks>
    Public Sub mSetRenderState_draw_PlateTexture_ColorAdd(ByRef dev As Device)
        dev.SetRenderState(RenderStates.AlphaTestEnable, True)
        dev.SetRenderState(RenderStates.AlphaFunction, Compare.Greater)
        dev.SetRenderState(RenderStates.CullMode, Cull.None)
        dev.SetRenderState(RenderStates.AlphaBlendEnable, True)
        ' Separate alpha is on here, so color is src + dest and alpha keeps the destination's
        ' value (srcA·0 + destA).
        dev.SetRenderState(RenderStates.SeparateAlphaBlendEnabled, True)
        dev.SetRenderState(RenderStates.ZEnable, True)
        dev.SetRenderState(RenderStates.ColorVertex, False)
        dev.SetRenderState(RenderStates.BlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.AlphaBlendOperation, BlendOperation.Add)
        dev.SetRenderState(RenderStates.SourceBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaSourceBlend, Blend.Zero)
        dev.SetRenderState(RenderStates.DestinationBlend, Blend.One)
        dev.SetRenderState(RenderStates.AlphaDestinationBlend, Blend.One)
    End Sub
#End If
#End Region

End Module
