Imports Microsoft.DirectX

''' <summary>
''' GIF animation export: each frame is rendered as the sprite export does and written with
''' SixLabors.ImageSharp (System.Drawing under Mono writes only one frame).
''' </summary>
Module mGif

    Public Sub mGif_Save(ByVal path As String, ByVal wait As Integer, ByVal loop_cnt As Integer)
        Dim all_max As Integer = Math.Ceiling(_data.frame_max / (_data.frame_skip + 1)) - 1
        Dim dw As Integer = frmMain.picMain.Width
        Dim dh As Integer = frmMain.picMain.Height
        Dim rc1 As New Rectangle(0, 0, _data.screenW, _data.screenH) 'mainsurfaceのサイズ
        Dim rc2 As New Rectangle(0, 0, dw, dh)

        Using gif As New SixLabors.ImageSharp.Image(Of SixLabors.ImageSharp.PixelFormats.Rgba32)(dw, dh)
            For i As Integer = 0 To all_max
                frmAnime_m.frame = i * (_data.frame_skip + 1) + 1
                If frmAnime_m.frame > _data.frame_max Then frmAnime_m.frame = _data.frame_max

                If frmAnime_m.frame = 1 Then
                    frmAnime_m.createFrame(1)
                ElseIf _data.frame_skip > 0 Then
                    frmAnime_m.createFrame(frmAnime_m.frame)
                Else
                    frmAnime_m.nextFrame()
                End If
                frmAnime_m.Render_Anime_Save()

                Dim outF As Direct3D.Surface = Nothing
                Call mDX_Define.DD.NewSurface(outF, dw, dh, Direct3D.Pool.SystemMemory)
                Call Direct3D.SurfaceLoader.FromSurface(outF, rc2, mDX_Define.DD.mainSurface, rc1, Direct3D.Filter.Point, 0)
                Using gs As Microsoft.DirectX.GraphicsStream = Direct3D.SurfaceLoader.SaveToStream(Direct3D.ImageFileFormat.Png, outF)
                    Using img = SixLabors.ImageSharp.Image.Load(Of SixLabors.ImageSharp.PixelFormats.Rgba32)(gs)
                        Dim f = gif.Frames.AddFrame(img.Frames.RootFrame)
                        SixLabors.ImageSharp.MetadataExtensions.GetGifMetadata(f.Metadata).FrameDelay = wait
                    End Using
                End Using
                outF.Dispose()
            Next i
            gif.Frames.RemoveFrame(0)
            SixLabors.ImageSharp.MetadataExtensions.GetGifMetadata(gif.Metadata).RepeatCount = loop_cnt
            ' One palette per frame: the global palette built over all frames loses colours once a
            ' channel's sum passes Integer.MaxValue (e.g. 40 white 512x512 frames come out black).
            SixLabors.ImageSharp.ImageExtensions.SaveAsGif(gif, path, New SixLabors.ImageSharp.Formats.Gif.GifEncoder With {.ColorTableMode = SixLabors.ImageSharp.Formats.Gif.GifColorTableMode.Local})
        End Using
    End Sub

End Module
