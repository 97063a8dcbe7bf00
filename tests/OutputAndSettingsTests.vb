Imports EvviLor
Imports Rgba32 = SixLabors.ImageSharp.PixelFormats.Rgba32
Imports Gif = SixLabors.ImageSharp.Image(Of SixLabors.ImageSharp.PixelFormats.Rgba32)

''' <summary>The 出力 menu, the 設定 menu, スペックチェック, サブ画面, 終了 and the status bar.</summary>
Public Class OutputAndSettingsTests
    ''' <summary>
    ''' The test background is fully opaque, so a pixel read back from an exported file can be
    ''' compared with it by ToArgb alone, and its green of 200 is the figure the many-pixel GIF test
    ''' builds on.
    ''' </summary>
    Private Shared ReadOnly back As Color = Color.FromArgb(255, 10, 200, 30)

    ''' <summary>Runs act on the next modal form that match accepts, from a timer on the UI thread.</summary>
    Private Sub onModal(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        ' A dialog opened by PerformClick runs its own message loop and blocks the caller, so the
        ' handler has to be set up before the click. This Windows Forms timer then ticks inside
        ' that loop every 100 ms until a matching modal form appears.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' The timer stops only from inside the action passed to
                                   ' Ui.Answer. Until then it keeps polling every open form on
                                   ' each tick, and the loop leaves early once Ui.Answer returns
                                   ' True for one of them.
                                   If f.Modal AndAlso match(f) AndAlso Ui.Answer(f, Sub()
                                                                                        t.Stop()
                                                                                        act(f)
                                                                                    End Sub) Then Exit For
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>新規作成 (answered Yes), one part from 追加, the test background and 10 frames.</summary>
    Private Function newDocumentWithPart() As frmMain
        ' Ui.Main gives the main window. The queued "Yes" answers the question raised by 新規作成, and
        ' 追加 then adds part 0, so every caller starts with exactly one part.
        Dim f As frmMain = Ui.Main()
        Ui.AnswerNextDialog("Yes")
        f.新規作成ToolStripMenuItem.PerformClick()
        f.btnAdd.PerformClick()
        ' Zoom is switched off so each test starts from the unzoomed view. The zoom export test
        ' turns it on and switches it off again in its Finally.
        If f.chkZoomEnable.Checked Then f.chkZoomEnable.Checked = False
        _data.backC = back
        ' Ten frames with no skipping is the count that the grid, GIF and parts-data expectations
        ' below are worked from.
        _data.frame_max = 10
        _data.frame_skip = 0
        Return f
    End Function

    ''' <summary>One step that adds 10 to part 0's X each frame from frame 2.</summary>
    Private Sub moveStep()
        ' With MOVE_TYPE_ADD on X only and x = 10, part 0's X runs 0, 10, ..., 90 over frames 1 to
        ' 10. Replacing the whole anime array leaves this single step as the only one.
        Dim a As New frmAnime_m.stAnime("step")
        a.act_type = frmAnime_m.ACT_MOVE
        a.type_move.move_type = frmAnime_1_Move.MOVE_TYPE_ADD
        a.type_move.chk_x = True
        a.type_move.x = 10
        frmAnime_m.anime = {a}
    End Sub

    Private Function iniValue(ByVal key As String) As String
        ' config.ini is read straight from the folder of the running program, so these checks see
        ' what ini_save actually wrote.
        Dim ini As String = IO.Path.Combine(Application.StartupPath, "config.ini")
        ' A leading U+FEFF is trimmed so that a key on the first line of a file with a byte-order
        ' mark still matches. First throws if the key is missing, and Split keeps only the text
        ' between the first and second "=".
        Return IO.File.ReadAllLines(ini).First(Function(l) l.TrimStart(ChrW(&HFEFF)).StartsWith(key & "=")).Split("="c)(1)
    End Function

    ''' <summary>Counts the pixels of bmp inside r that are the test background.</summary>
    Private Function backPixels(ByVal bmp As Bitmap, ByVal r As Rectangle) As Integer
        ' Top and Left are inclusive and Bottom and Right exclusive. A one-pixel-high rectangle
        ' therefore samples exactly one row, which the sprite-grid checks rely on.
        Dim n As Integer = 0
        For y As Integer = r.Top To r.Bottom - 1
            For x As Integer = r.Left To r.Right - 1
                ' GetPixel is slow but simple, and the exported images here are only a few canvas
                ' sizes large.
                If bmp.GetPixel(x, y).ToArgb = back.ToArgb Then n += 1
            Next
        Next
        Return n
    End Function

    '----------
    ' 8. 画像出力
    '----------
    <Fact>
    Sub ImageExportWritesTheCanvasInTheChosenFormatFilledWithTheBackground()
        Ui.Run(Sub()
                   ' Every pixel is expected to be background, so the freshly added part leaves no
                   ' visible mark on the exported still.
                   Dim f As frmMain = newDocumentWithPart()
                   Dim p As String = Ui.TempFile("still.bmp")
                   Ui.AnswerNextDialog("Save", p)
                   f.元の大きさで出力ToolStripMenuItem.PerformClick()
                   Using bmp As New Bitmap(p)
                       Assert.Equal(Imaging.ImageFormat.Bmp, bmp.RawFormat)
                       ' 元の大きさで出力 writes at the canvas size held in _data, whatever the view
                       ' shows.
                       Assert.Equal(New Size(_data.screenW, _data.screenH), bmp.Size)
                       Assert.Equal(_data.screenW * _data.screenH, backPixels(bmp, New Rectangle(Point.Empty, bmp.Size)))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub CurrentSizeExportFollowsTheZoomedViewAndAnUnknownExtensionGetsPng()
        Ui.Run(Sub()
                   ' btn_ZoomEQ and then btn_ZoomMul2 leave the view at twice the canvas. A 640 x
                   ' 480 canvas, for example, gives a 1280 x 960 picMain and an output of that
                   ' size.
                   Dim f As frmMain = newDocumentWithPart()
                   f.btn_ZoomEQ.PerformClick()
                   f.btn_ZoomMul2.PerformClick()
                   Try
                       ' The .dat extension is one the exporter does not know, and the file is
                       ' expected to come out as PNG anyway.
                       Dim p As String = Ui.TempFile("still.dat")
                       Ui.AnswerNextDialog("Save", p)
                       f.現在の大きさで出力ToolStripMenuItem.PerformClick()
                       Using bmp As New Bitmap(p)
                           Assert.Equal(Imaging.ImageFormat.Png, bmp.RawFormat)
                           Assert.Equal(f.picMain.Size, bmp.Size)
                           Assert.Equal(New Size(_data.screenW * 2, _data.screenH * 2), bmp.Size)
                           ' Checking the far corner shows that the whole doubled area is filled
                           ' with the background, not only the unzoomed top-left part.
                           Assert.Equal(back.ToArgb, bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).ToArgb)
                       End Using
                   Finally
                       ' Zoom is reset even on failure so the next test in the same process does
                       ' not start zoomed.
                       f.chkZoomEnable.Checked = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub ImageExportWritesNothingWithoutPartsOrWhenCancelled()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   Dim p As String = Ui.TempFile("none.png")
                   ' The first export is cancelled at the save dialog, so nothing may be written
                   ' even though a part exists.
                   Ui.AnswerNextDialog("Cancel")
                   f.元の大きさで出力ToolStripMenuItem.PerformClick()
                   ' A part that can't be drawn (split into 0 columns) is told as a failure, not saved.
                   Dim png As String = Ui.TempFile("part.png")
                   ' A blank 8 x 8 PNG is saved to give part 0 a picture file.
                   Using b As New Bitmap(8, 8) : b.Save(png, Imaging.ImageFormat.Png) : End Using
                   ' part 0 is selected and an Open answer for that file is queued before
                   ' chkPicture is checked.
                   f.listParts.SelectedIndex = 0
                   Ui.AnswerNextDialog("Open", png)
                   f.chkPicture.Checked = True
                   ' DivW of 0 splits the picture into zero columns, and the export must report it
                   ' rather than save.
                   _data.data(0).DivW = 0
                   Dim told As Integer = 0
                   ' Any modal form with an OK button is taken as the message. Each one is counted
                   ' and closed so the blocked click can return.
                   Dim tell As Action = Sub() onModal(Function(m) Ui.ControlsOf(m).OfType(Of Button)().Any(Function(b) b.Text = "OK"),
                                                      Sub(m)
                                                          told += 1
                                                          m.Close()
                                                      End Sub)
                   Ui.AnswerNextDialog("Save", p)
                   ' tell has to be armed again before each export, because onModal stops its
                   ' timer after its first handled form.
                   tell()
                   f.元の大きさで出力ToolStripMenuItem.PerformClick()
                   Assert.Equal(1, told)
                   ' After dispose_data there are no parts. The export must then tell the user
                   ' again, raising the count from 1 to 2, and still write nothing.
                   _com.dispose_data()
                   tell()
                   f.元の大きさで出力ToolStripMenuItem.PerformClick()
                   Assert.Equal(2, told)
                   ' Neither export may have created a file in the folder given for none.png.
                   Assert.Empty(IO.Directory.GetFiles(IO.Path.GetDirectoryName(p)))
               End Sub)
    End Sub

    '----------
    ' 9. スプライトアニメ画像出力, GIFアニメ出力, パーツデータ出力
    '----------
    <Fact>
    Sub SpriteExportLaysTheFramesOnTheChosenGrid()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   moveStep()
                   Dim p As String = Ui.TempFile("sheet.png")
                   Dim shownPatterns As String = Nothing
                   ' The sprite dialog is driven from inside its own modal loop. Its totals label
                   ' is read first, then a 5 x 2 grid is set, output is pressed, and the window is
                   ' closed so the menu click can return.
                   onModal(Function(m) TypeOf m Is frmAnimeOutSprite,
                           Sub(m)
                               Dim s As frmAnimeOutSprite = DirectCast(m, frmAnimeOutSprite)
                               shownPatterns = s.lblTotalPattern.Text
                               ' 5 x 2 gives exactly 10 cells, one for each frame, so the sheet
                               ' should be background throughout.
                               s.numDivW.Value = 5
                               s.numDivH.Value = 2
                               Ui.AnswerNextDialog("Save", p)
                               s.btnOutput.PerformClick()
                               s.Close()
                           End Sub)
                   f.スプライト画像出力ToolStripMenuItem.PerformClick()
                   ' 10 frames: a square grid of 4 x 4 is offered first.
                   Assert.Equal("16", shownPatterns)
                   ' A cell is one picMain in size, so the sheet is 5 cells wide and 2 high.
                   Dim cell As Size = f.picMain.Size
                   Using bmp As New Bitmap(p)
                       Assert.Equal(New Size(cell.Width * 5, cell.Height * 2), bmp.Size)
                       Assert.Equal(bmp.Width * bmp.Height, backPixels(bmp, New Rectangle(Point.Empty, bmp.Size)))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub SpriteCellsFillRowByRowAndFramesBeyondTheCellsAreDropped()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   moveStep()
                   Dim sheet As String = Ui.TempFile("grid.bmp")
                   ' husoku starts as True, so the later Assert.False proves the dialog itself hid
                   ' the shortage label for the default 4 x 4 grid.
                   Dim husoku As Boolean = True
                   ' 4 x 4 cells for 10 frames: rows 0 and 1 full, row 2 has two cells, row 3 none.
                   onModal(Function(m) TypeOf m Is frmAnimeOutSprite,
                           Sub(m)
                               Dim s As frmAnimeOutSprite = DirectCast(m, frmAnimeOutSprite)
                               husoku = s.lblHusoku.Visible
                               Ui.AnswerNextDialog("Save", sheet)
                               s.btnOutput.PerformClick()
                               s.Close()
                           End Sub)
                   f.スプライト画像出力ToolStripMenuItem.PerformClick()
                   Assert.False(husoku)
                   Dim w As Integer = f.picMain.Width, h As Integer = f.picMain.Height
                   Using bmp As New Bitmap(sheet)
                       ' Each probe row is the second pixel row of a cell row. With 10 frames over
                       ' 4 columns, row 1 holds frames 5 to 8 (4w background pixels), row 2 holds
                       ' frames 9 and 10 (2w), and row 3 holds nothing.
                       Assert.Equal(w * 4, backPixels(bmp, New Rectangle(0, h * 1 + 1, w * 4, 1)))
                       Assert.Equal(w * 2, backPixels(bmp, New Rectangle(0, h * 2 + 1, w * 4, 1)))
                       Assert.Equal(0, backPixels(bmp, New Rectangle(0, h * 3 + 1, w * 4, 1)))
                   End Using
                   ' 3 x 3 cells for 10 frames: the shortage is shown and the sheet is still written.
                   Dim small As String = Ui.TempFile("small.png")
                   onModal(Function(m) TypeOf m Is frmAnimeOutSprite,
                           Sub(m)
                               Dim s As frmAnimeOutSprite = DirectCast(m, frmAnimeOutSprite)
                               ' 3 x 3 gives 9 cells for 10 frames, so the shortage label must
                               ' show. The 10th frame is dropped while all nine cells are still
                               ' filled.
                               s.numDivW.Value = 3
                               s.numDivH.Value = 3
                               husoku = s.lblHusoku.Visible
                               Ui.AnswerNextDialog("Save", small)
                               s.btnOutput.PerformClick()
                               s.Close()
                           End Sub)
                   f.スプライト画像出力ToolStripMenuItem.PerformClick()
                   Assert.True(husoku)
                   Using bmp As New Bitmap(small)
                       ' The sheet keeps the chosen grid size rather than growing to fit the
                       ' dropped frame.
                       Assert.Equal(New Size(w * 3, h * 3), bmp.Size)
                       Assert.Equal(bmp.Width * bmp.Height, backPixels(bmp, New Rectangle(Point.Empty, bmp.Size)))
                   End Using
               End Sub)
    End Sub

    Private Sub exportGif(ByVal f As frmMain, ByVal p As String, ByVal wait As Integer, ByVal loopCount As Integer)
        ' The handler is registered before the menu click, because the GIF dialog is modal. Wait
        ' and loop are set on the dialog, a Save answer is queued, output is pressed, and the
        ' dialog is closed.
        onModal(Function(m) TypeOf m Is frmAnimeOutGif,
                Sub(m)
                    Dim g As frmAnimeOutGif = DirectCast(m, frmAnimeOutGif)
                    g.numGifWait.Value = wait
                    g.numGifLoop.Value = loopCount
                    Ui.AnswerNextDialog("Save", p)
                    g.btnOutput.PerformClick()
                    g.Close()
                End Sub)
        f.GIFアニメ出力ToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Sub GifExportWritesOneFramePerAnimationFrameWithTheWaitAndEndlessLoop()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   moveStep()
                   Dim p As String = Ui.TempFile("anime.gif")
                   exportGif(f, p, 5, 0)
                   ' ImageSharp reads the written GIF back so its frames and metadata can be
                   ' checked independently of the program.
                   Using gif As Gif = SixLabors.ImageSharp.Image.Load(Of Rgba32)(p)
                       Assert.Equal(f.picMain.Size, New Size(gif.Width, gif.Height))
                       Assert.Equal(10, gif.Frames.Count)
                       ' The wait entered in numGifWait must appear as the FrameDelay of every
                       ' frame, 5 here.
                       Assert.All(gif.Frames.Cast(Of SixLabors.ImageSharp.ImageFrame(Of Rgba32)), Sub(fr) Assert.Equal(5, SixLabors.ImageSharp.MetadataExtensions.GetGifMetadata(fr.Metadata).FrameDelay))
                       ' A loop value of 0 must come through as RepeatCount 0, which in GIF means
                       ' repeat forever.
                       Assert.Equal(0, SixLabors.ImageSharp.MetadataExtensions.GetGifMetadata(gif.Metadata).RepeatCount)
                       ' The last frame, index 9, still shows the background colour at its
                       ' top-left corner, compared as opaque RGB.
                       Assert.Equal(New Rgba32(back.R, back.G, back.B), gif.Frames(9)(0, 0))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub GifExportSkipsFramesAndKeepsTheLoopCount()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   moveStep()
                   ' frame_skip 2 keeps every third frame: 1, 4, 7 and 10, so four GIF frames. It
                   ' is reset right after the export so later steps see no skipping.
                   _data.frame_skip = 2
                   Dim p As String = Ui.TempFile("skip.gif")
                   exportGif(f, p, 3, 4)
                   _data.frame_skip = 0
                   Using gif As Gif = SixLabors.ImageSharp.Image.Load(Of Rgba32)(p)
                       ' Frames 1, 4, 7 and 10.
                       Assert.Equal(4, gif.Frames.Count)
                       ' A loop count of 4 is written through unchanged as RepeatCount 4.
                       Assert.Equal(4, SixLabors.ImageSharp.MetadataExtensions.GetGifMetadata(gif.Metadata).RepeatCount)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub GifFramesKeepTheBackgroundWhenTheFramesHoldManyPixels()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   moveStep()
                   ' Over 2^31 / 200 pixels of the background's green in all: a palette summed over
                   ' every frame overflows.
                   _data.frame_max = CInt(Math.Ceiling(Integer.MaxValue / 200.0 / (f.picMain.Width * f.picMain.Height))) + 1
                   Dim p As String = Ui.TempFile("long.gif")
                   exportGif(f, p, 2, 0)
                   Using gif As Gif = SixLabors.ImageSharp.Image.Load(Of Rgba32)(p)
                       Assert.Equal(_data.frame_max, gif.Frames.Count)
                       ' Despite the huge pixel total, the first frame's corner must still be the
                       ' exact background colour.
                       Assert.Equal(New Rgba32(back.R, back.G, back.B), gif.Frames(0)(0, 0))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub AnimationExportsWithoutAnAnimationOnlyTellTheUser()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   ' With no animation at all, neither export dialog may open.
                   frmAnime_m.anime = Nothing
                   Dim told As Integer = 0
                   Dim opened As Boolean = False
                   For Each item As ToolStripMenuItem In {f.スプライト画像出力ToolStripMenuItem, f.GIFアニメ出力ToolStripMenuItem}
                       ' Any modal form is accepted here. An export dialog sets opened, anything
                       ' else is counted as a message, and each is closed so the click returns.
                       onModal(Function(m) True,
                               Sub(m)
                                   If TypeOf m Is frmAnimeOutSprite OrElse TypeOf m Is frmAnimeOutGif Then opened = True Else told += 1
                                   m.Close()
                               End Sub)
                       item.PerformClick()
                   Next
                   Assert.Equal(2, told)
                   Assert.False(opened)
               End Sub)
    End Sub

    Private Sub twoDimensionalOutput()
        ' Sets one known baseline for the parts-data output: the 2D header defaults, one line per
        ' row, section headings on, frame marks off, header, parts, data and names all written, 0
        ' decimals, encoding 0 and origin 0. Tests change single flags from this starting point.
        frmAnimeOut_m.setPosOut_Default_2D_header()
        frmAnimeOut_m.animeOut_OneLine = True
        frmAnimeOut_m.animeOut_Section = True
        frmAnimeOut_m.animeOut_Frame = False
        frmAnimeOut_m.animeOut_Header_Out = True
        frmAnimeOut_m.animeOut_Parts_Out = True
        frmAnimeOut_m.animeOut_Data_Out = True
        frmAnimeOut_m.animeOut_Name_Out = True
        frmAnimeOut_m.animeOut_DecimalPlace = 0
        frmAnimeOut_m.animeOut_Encode = 0
        frmAnimeOut_m.animeOut_Origin = 0
    End Sub

    <Fact>
    Sub PartsDataExportWritesHeaderPartsAndOneRowPerFrame()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   moveStep()
                   twoDimensionalOutput()
                   Dim p As String = Ui.TempFile("parts.csv")
                   onModal(Function(m) TypeOf m Is frmAnimeOut,
                           Sub(m)
                               Dim o As frmAnimeOut = DirectCast(m, frmAnimeOut)
                               Ui.AnswerNextDialog("Save", p)
                               o.btnOutput.PerformClick()
                               o.btnClose.PerformClick()
                           End Sub)
                   f.パーツデータ出力ToolStripMenuItem.PerformClick()
                   ' Encoding 0 is read back with Encoding.Default, and rows are split on CRLF
                   ' only, so a missing line shows up as a count mismatch.
                   Dim lines() As String = IO.File.ReadAllText(p, System.Text.Encoding.Default).Split({vbCrLf}, StringSplitOptions.None)
                   Assert.Equal({"[HEADER]", "最大フレーム数,パーツの数", "10,1", "[PARTS]", "パーツNo,フォルダ＋ソース"}, lines.Take(5))
                   ' The part row is the part number followed by "\" and the material path taken
                   ' relative to the program folder.
                   Assert.Equal("0,\" & _com.getRelativePath(_data.sozai_path, Application.StartupPath), lines(5))
                   Assert.Equal({"[DATA]", "パーツNo,位置X,位置Y,角度X,横サイズ（ドット）,縦サイズ（ドット）"}, lines.Skip(6).Take(2))
                   ' Each frame row has part 0, X of 0, 10, ..., 90 from moveStep, and zeros for
                   ' Y, angle and both sizes.
                   Assert.Equal(Enumerable.Range(0, 10).Select(Function(i) "0," & (i * 10) & ",0,0,0,0"), lines.Skip(8))
               End Sub)
    End Sub

    <Fact>
    Sub PartsDataDialogShowsEveryControlInsideItsGroupWithTheChoices()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   Dim hidden As New List(Of String)
                   Dim choices As String = Nothing
                   onModal(Function(m) TypeOf m Is frmAnimeOut,
                           Sub(m)
                               Dim o As frmAnimeOut = DirectCast(m, frmAnimeOut)
                               For Each c As Control In Ui.ControlsOf(o).Skip(1)
                                   If Not c.Visible OrElse Not c.Parent.ClientRectangle.Contains(c.Bounds) Then hidden.Add(c.Name)
                               Next
                               choices = o.cmbEncode.Items.Count & "," & o.cmbOrigin.Items.Count
                               o.Close()
                           End Sub)
                   f.パーツデータ出力ToolStripMenuItem.PerformClick()
                   Assert.Empty(hidden)
                   Assert.Equal("2,2", choices)
               End Sub)
    End Sub

    <Fact>
    Sub PartsDataSkipWritesEveryThirdFrameWithFrameMarks()
        Ui.Run(Sub()
                   newDocumentWithPart()
                   moveStep()
                   twoDimensionalOutput()
                   frmAnimeOut_m.animeOut_Header_Out = False
                   frmAnimeOut_m.animeOut_Parts_Out = False
                   frmAnimeOut_m.animeOut_Name_Out = False
                   frmAnimeOut_m.animeOut_Frame = True
                   ' Only POS_X is output and frame marks are on, so each kept frame writes "[n]"
                   ' with a 1-based frame number, then its X.
                   frmAnimeOut_m.animeOut_Data_Ids.Clear()
                   frmAnimeOut_m.animeOut_Data_Ids.Add(frmAnimeOut_m.ePARAM.DATA_POS_X)
                   _data.frame_skip = 2
                   Dim p As String = Ui.TempFile("skip.csv")
                   ' animeOut_save is called directly, with no dialog, to write the current
                   ' settings to the given path.
                   frmAnimeOut_m.animeOut_save(p)
                   _data.frame_skip = 0
                   ' Skip 2 keeps frames 1, 4, 7 and 10, whose X values are 0, 30, 60 and 90. With
                   ' header, parts and names off, only the [DATA] heading comes before them.
                   Assert.Equal("[DATA]" & vbCrLf & "[1]" & vbCrLf & "0" & vbCrLf & "[4]" & vbCrLf & "30" & vbCrLf &
                                "[7]" & vbCrLf & "60" & vbCrLf & "[10]" & vbCrLf & "90",
                                IO.File.ReadAllText(p, System.Text.Encoding.Default))
               End Sub)
    End Sub

    <Fact>
    Sub PartsDataWithoutAnimationUsesTheCentreOriginDecimalsAndUtf16()
        Ui.Run(Sub()
                   newDocumentWithPart()
                   frmAnime_m.anime = Nothing
                   twoDimensionalOutput()
                   frmAnimeOut_m.animeOut_Section = False
                   frmAnimeOut_m.animeOut_Parts_Out = False
                   frmAnimeOut_m.animeOut_Name_Out = False
                   ' Origin 1 measures from the canvas centre, decimal place 2 formats with two
                   ' digits, and encode 1 writes UTF-16 little-endian.
                   frmAnimeOut_m.animeOut_Origin = 1
                   frmAnimeOut_m.animeOut_DecimalPlace = 2
                   frmAnimeOut_m.animeOut_Encode = 1
                   Dim p As String = Ui.TempFile("still.csv")
                   frmAnimeOut_m.animeOut_save(p)
                   Dim bytes() As Byte = IO.File.ReadAllBytes(p)
                   ' The first two bytes FF FE are the UTF-16 little-endian byte-order mark, and
                   ' the text is decoded after them.
                   Assert.Equal({CByte(&HFF), CByte(&HFE)}, bytes.Take(2))
                   ' With the origin at the centre, part 0 at 0,0 sits at minus half the canvas. A
                   ' 640 x 480 canvas gives -320.00 and -240.00.
                   Dim x As String = (-_data.screenW / 2.0F).ToString("F2")
                   Dim y As String = (-_data.screenH / 2.0F).ToString("F2")
                   ' No animation: the frame count is 0 and a single data row is written.
                   Assert.Equal("0,1" & vbCrLf & "0," & x & "," & y & "," & 0.ToString("F2") & "," & 0.ToString("F2") & "," & 0.ToString("F2"),
                                System.Text.Encoding.Unicode.GetString(bytes, 2, bytes.Length - 2))
               End Sub)
    End Sub

    <Fact>
    Sub PartsDataSettingsFileRoundTripsAndAShortFileIsRefused()
        Ui.Run(Sub()
                   Ui.Main()
                   twoDimensionalOutput()
                   frmAnimeOut_m.animeOut_Frame = True
                   frmAnimeOut_m.animeOut_DecimalPlace = 3
                   frmAnimeOut_m.animeOut_Origin = 1
                   frmAnimeOut_m.animeOut_Parts_Ids.Clear()
                   Dim p As String = Ui.TempFile("set.vid")
                   ' save_ids writes the current id lists and flags to a .vid file through the
                   ' form's default instance.
                   EvviLor.My.MyProject.Forms.frmAnimeOut.save_ids(p)
                   ' The settings are overwritten with the 3D defaults and other values, so only a
                   ' real load can bring back the saved ones.
                   frmAnimeOut_m.setPosOut_Default_3D_header()
                   frmAnimeOut_m.animeOut_Frame = False
                   frmAnimeOut_m.animeOut_DecimalPlace = 0
                   frmAnimeOut_m.animeOut_Origin = 0
                   EvviLor.My.MyProject.Forms.frmAnimeOut.load_ids(p)
                   Assert.Equal({0, 2}, frmAnimeOut_m.animeOut_Header_Ids.Cast(Of Object).Select(Function(o) CInt(o)))
                   Assert.Empty(frmAnimeOut_m.animeOut_Parts_Ids)
                   Assert.Equal({203, 205, 206, 208, 228, 229}, frmAnimeOut_m.animeOut_Data_Ids.Cast(Of Object).Select(Function(o) CInt(o)))
                   Assert.True(frmAnimeOut_m.animeOut_Frame)
                   Assert.Equal(3, frmAnimeOut_m.animeOut_DecimalPlace)
                   Assert.Equal(1, frmAnimeOut_m.animeOut_Origin)

                   ' A file holding only two fields is too short, so load_ids must show an OK
                   ' message and leave the data ids as the last good load set them.
                   _com.data_write(p, "True,True")
                   Dim told As Boolean = False
                   onModal(Function(m) Ui.ControlsOf(m).OfType(Of Button)().Any(Function(b) b.Text = "OK"),
                           Sub(m)
                               told = True
                               m.Close()
                           End Sub)
                   EvviLor.My.MyProject.Forms.frmAnimeOut.load_ids(p)
                   Assert.True(told)
                   Assert.Equal({203, 205, 206, 208, 228, 229}, frmAnimeOut_m.animeOut_Data_Ids.Cast(Of Object).Select(Function(o) CInt(o)))
               End Sub)
    End Sub

    '----------
    ' 10. 設定
    '----------
    <Fact>
    Sub CanvasSettingsResizeTheCanvasMergeTheOpacityAndAreSaved()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   ' The canvas size is kept so the Finally can restore it, together with the test
                   ' background.
                   Dim w0 As Integer = _data.screenW, h0 As Integer = _data.screenH
                   Try
                       onModal(Function(m) TypeOf m Is frmConfig,
                               Sub(m)
                                   Dim c As frmConfig = DirectCast(m, frmConfig)
                                   c.numWidth.Value = 300
                                   c.numHeight.Value = 200
                                   ' The alpha comes from numBackA and the colour from the label's
                                   ' BackColor, so 128 with red merges into ARGB 128, 255, 0, 0.
                                   c.numBackA.Value = 128
                                   c.lblBackColor.BackColor = Color.Red
                                   c.btnOK.PerformClick()
                               End Sub)
                       f.キャンバス設定ToolStripMenuItem.PerformClick()
                       Assert.Equal(New Size(300, 200), New Size(_data.screenW, _data.screenH))
                       Assert.Equal(Color.FromArgb(128, 255, 0, 0).ToArgb, _data.backC.ToArgb)
                       Assert.Equal(New Size(300, 200), f.picMain.Size)
                       ' config.ini holds the back colour as the signed ToArgb integer written out
                       ' in decimal.
                       Assert.Equal({"300", "200", CStr(Color.FromArgb(128, 255, 0, 0).ToArgb)},
                                    {iniValue("screen_width"), iniValue("screen_height"), iniValue("back_color")})
                   Finally
                       ' The canvas, the view and config.ini are all put back even on failure, so
                       ' later tests see the original canvas.
                       _data.screenW = w0 : _data.screenH = h0 : _data.backC = back
                       f.dx_reset()
                       f.setPicMainSize()
                       _com.ini_save()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub IniLoadClampsTheCanvasAndReadsTheOutputSettingsBack()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim w0 As Integer = _data.screenW
                   twoDimensionalOutput()
                   ' DATA_MEMO is added to the 2D default data ids. After the ini round trip it
                   ' must follow the six defaults.
                   frmAnimeOut_m.animeOut_Data_Ids.Add(frmAnimeOut_m.ePARAM.DATA_MEMO)
                   frmAnimeOut_m.animeOut_DecimalPlace = 4
                   ' A width of 5000 is saved on purpose, and ini_load is expected to clamp it to
                   ' 4000.
                   _data.screenW = 5000
                   _com.ini_save()
                   ' Loading 3D defaults and decimal 0 into memory first means the asserted values
                   ' can only have come from the ini file.
                   frmAnimeOut_m.setPosOut_Default_3D_header()
                   frmAnimeOut_m.animeOut_DecimalPlace = 0
                   _com.ini_load()
                   Assert.Equal(4000, _data.screenW)
                   Assert.Equal({203, 205, 206, 208, 228, 229, 239}, frmAnimeOut_m.animeOut_Data_Ids.Cast(Of Object).Select(Function(o) CInt(o)))
                   Assert.Equal(4, frmAnimeOut_m.animeOut_DecimalPlace)
                   _data.screenW = w0
                   _com.ini_save()
               End Sub)
    End Sub

    <Fact>
    Sub FolderSettingsStoreRelativePathsAndCreateMissingFolders()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   Dim old As String = _data.picOut_path
                   ' A fresh GUID in N format names the folder, so no earlier run or other folder
                   ' can clash with it.
                   Dim name As String = "out-" & Guid.NewGuid().ToString("N")
                   Try
                       onModal(Function(m) TypeOf m Is frmPath,
                               Sub(m)
                                   Dim pf As frmPath = DirectCast(m, frmPath)
                                   ' The path is entered relative to the program folder. With
                                   ' auto-create checked, OK must make the folder.
                                   pf.txtPicOut.Text = "\" & name & "\"
                                   pf.chkAutoCreate.Checked = True
                                   pf.btnOK.PerformClick()
                               End Sub)
                       f.フォルダ設定ToolStripMenuItem.PerformClick()
                       ' In memory the path becomes the program folder plus the relative text,
                       ' while the ini keeps the relative form.
                       Assert.Equal(Application.StartupPath & "\" & name & "\", _data.picOut_path)
                       Assert.True(IO.Directory.Exists(IO.Path.Combine(Application.StartupPath, name)))
                       Assert.Equal("\" & name & "\", iniValue("picture_out_path"))

                       ' A folder that cannot be made is reported, and the window and the paths stay.
                       IO.File.WriteAllText(IO.Path.Combine(Application.StartupPath, name & ".file"), "")
                       Dim thrown As Exception = Nothing
                       Dim stayed As Boolean = False, told As Boolean = False
                       onModal(Function(m) TypeOf m Is frmPath,
                               Sub(m)
                                   Dim pf As frmPath = DirectCast(m, frmPath)
                                   pf.txtPicOut.Text = "\" & name & ".file\sub\"
                                   pf.chkAutoCreate.Checked = True
                                   ' This handler is registered inside the dialog's own modal
                                   ' loop. It takes the next modal form other than the path
                                   ' dialog, which is the error message, records it and closes it.
                                   onModal(Function(box) box IsNot pf, Sub(box)
                                                                          told = True
                                                                          box.Close()
                                                                      End Sub)
                                   ' Record.Exception catches anything the OK click throws. The
                                   ' expectation is that none escapes, the message is shown, the
                                   ' dialog stays visible, and picOut_path keeps the value from
                                   ' the first round.
                                   thrown = Record.Exception(Sub() pf.btnOK.PerformClick())
                                   stayed = pf.Visible
                                   pf.Close()
                               End Sub)
                       f.フォルダ設定ToolStripMenuItem.PerformClick()
                       Assert.Null(thrown)
                       Assert.True(told)
                       Assert.True(stayed)
                       Assert.Equal(Application.StartupPath & "\" & name & "\", _data.picOut_path)
                   Finally
                       _data.picOut_path = old
                       _com.ini_save()
                       ' Directory.Delete is not recursive here. The folder is expected to be
                       ' empty, since the second round never got to create sub.
                       IO.Directory.Delete(IO.Path.Combine(Application.StartupPath, name))
                       IO.File.Delete(IO.Path.Combine(Application.StartupPath, name & ".file"))
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub ThreeDSettingsTakeDegreesAndAreSavedOnClose()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   Dim xz As Integer = _data.XZ_Line
                   Dim angleY As Single = _data.camera_AngleY
                   ' No modal wait is set up before this menu click, and the form's default
                   ' instance is driven directly once the click returns.
                   f.D関連設定ToolStripMenuItem.PerformClick()
                   Dim c As frm3d_Config = EvviLor.My.MyProject.Forms.frm3d_Config
                   Try
                       c.numCameraAngleY.Value = 90
                       ' Checking chkXZ when XZ_Line is 0 turns it into 1, and unchecking it when
                       ' it is 1 turns it into 0. Either way the new value is 1 - xz.
                       c.chkXZ.Checked = (xz = 0)
                       c.btnOK.PerformClick()
                       ' 90 degrees entered in the dialog is stored in radians as PI / 2 and
                       ' compared to 4 decimal places.
                       Assert.Equal(CSng(Math.PI / 2), _data.camera_AngleY, 4)
                       Assert.Equal(1 - xz, _data.XZ_Line)
                       Assert.Equal(CStr(1 - xz), iniValue("xz_line"))
                       ' Created is False once OK has closed the form, and by that point the
                       ' settings have already been written to the ini.
                       Assert.False(c.Created)
                   Finally
                       _data.XZ_Line = xz : _data.camera_AngleY = angleY
                       _com.ini_save()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub SettingsMenuTogglesFollowTheirChecksAndAreSaved()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   ' The starting states are kept, so the Finally can restore them through
                   ' setAutoUpdate and setAutoLoad.
                   Dim autoUpdate As Boolean = f.getAutoUpdate()
                   Dim autoLoad As Boolean = f.getAutotLoad()
                   Try
                       f.画像の自動更新ToolStripMenuItem.PerformClick()
                       Assert.Equal(Not autoUpdate, f.画像の自動更新ToolStripMenuItem.Checked)
                       ' Toggling auto-update flips the menu check and the reload timer together.
                       Assert.Equal(Not autoUpdate, f.tickReload.Enabled)
                       ' If auto-load is already on, one click turns it off, so the next click
                       ' always ends with it on.
                       If autoLoad Then f.起動時に前回ファイルを読み込むToolStripMenuItem.PerformClick()
                       f.起動時に前回ファイルを読み込むToolStripMenuItem.PerformClick()
                       Assert.True(f.getAutotLoad())
                       f.常に非表示ToolStripMenuItem.PerformClick()
                       ' 常に非表示 sets LineVisible to 1, and only that item of the three is checked.
                       Assert.Equal(1, _data.LineVisible)
                       Assert.Equal({False, True, False}, {f.常に表示ToolStripMenuItem.Checked, f.常に非表示ToolStripMenuItem.Checked, f.操作中は非表示ToolStripMenuItem.Checked})
                       _com.now_filename = "C:\data\last.vrt"
                       _com.ini_save()
                       ' When auto-load is on, the ini stores the current file name as
                       ' auto_load_file. Auto-update is written as 1 or 0 according to its new,
                       ' toggled state.
                       Assert.Equal({If(autoUpdate, "0", "1"), "1", "C:\data\last.vrt", "1"},
                                    {iniValue("auto_update"), iniValue("auto_load"), iniValue("auto_load_file"), iniValue("line_visible")})
                       f.起動時に前回ファイルを読み込むToolStripMenuItem.PerformClick()
                       _com.ini_save()
                       ' Turning auto-load off writes 0 and empties auto_load_file, even though
                       ' now_filename is still set.
                       Assert.Equal({"0", ""}, {iniValue("auto_load"), iniValue("auto_load_file")})
                   Finally
                       f.setAutoUpdate(autoUpdate)
                       f.setAutoLoad(autoLoad)
                       f.setWakuVisible(2)
                       _com.now_filename = ""
                       _com.ini_save()
                   End Try
               End Sub)
    End Sub

    '----------
    ' 11. スペックチェック, サブ画面, 終了, status bar
    '----------
    <Fact>
    Sub SpecCheckShowsBitmapGpuAndShaderReport()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   f.スペックチェックToolStripMenuItem.PerformClick()
                   Dim m As frmMsg = EvviLor.My.MyProject.Forms.frmMsg
                   Try
                       Assert.Equal("スペックチェック", m.Text)
                       ' The report must show the 1024 x 1024 bitmap line as passed, and must
                       ' quote the device's maximum texture width and pixel shader version as the
                       ' program's device reports them.
                       Assert.Contains("【ビットマップ作成】" & vbNewLine & "　1024 x 1024：○", m.txtMsg.Text)
                       Assert.Contains("テクスチャ最大サイズ（横）：" & mDX_Define.DD.dev.DeviceCaps.MaxTextureWidth, m.txtMsg.Text)
                       Assert.Contains("ピクセルシェーダー：" & mDX_Define.DD.dev.DeviceCaps.PixelShaderVersion.ToString, m.txtMsg.Text)
                   Finally
                       ' frmMsg is a default instance, so it is closed even on failure to keep it
                       ' from carrying into later tests.
                       m.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub SubScreenOpensBesideTheMainWindowAndTakesItsSize()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   f.サブ画面表示ToolStripMenuItem.PerformClick()
                   Dim p As frmPreview = EvviLor.My.MyProject.Forms.frmPreview
                   ' sub_zoomW is shared state that numZoomW writes to, so it is restored after
                   ' the window closes.
                   Dim w0 As Integer = _com.sub_zoomW
                   Try
                       Assert.True(p.Visible)
                       Assert.True(p.formEnable)
                       ' Setting numZoomW to 150 resizes picPreview to 150 and stores 150 in
                       ' sub_zoomW.
                       p.numZoomW.Value = 150
                       Assert.Equal(150, p.picPreview.Width)
                       Assert.Equal(150, _com.sub_zoomW)
                   Finally
                       p.Close()
                       _com.sub_zoomW = w0
                   End Try
                   ' Closing the sub-screen clears formEnable.
                   Assert.False(p.formEnable)
               End Sub)
    End Sub

    <Fact>
    Sub QuitAsksToSaveChangesAndCancelKeepsTheWindow()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   ' save_f marks unsaved changes, so 終了 must ask before quitting. The handler
                   ' accepts any modal form with a Cancel button and presses it.
                   _com.save_f = True
                   Dim asked As Boolean = False
                   onModal(Function(m) Ui.ControlsOf(m).OfType(Of Button)().Any(Function(b) b.Text = "Cancel"),
                           Sub(m)
                               asked = True
                               Ui.ControlsOf(m).OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                           End Sub)
                   f.終了ToolStripMenuItem.PerformClick()
                   Assert.True(asked)
                   Assert.True(f.Visible)
                   ' After Cancel the main window stays visible and the unsaved flag is kept. It
                   ' is then cleared so that no later quit asks again.
                   Assert.True(_com.save_f)
                   _com.save_f = False
               End Sub)
    End Sub

    <Fact>
    Sub HelpTextFollowsFocusAndTheStatusBarCopiesIt()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocumentWithPart()
                   ' Focusing the copy-add button alone is enough to set lblHelp's text, and the
                   ' status bar's コピー command puts that same text on the clipboard.
                   f.btnCopyAdd.Focus()
                   Assert.Equal("コピー追加：選択中のパーツをコピーして追加。複数選択可能", f.lblHelp.Text)
                   f.コピーToolStripMenuItem.PerformClick()
                   Assert.Equal(f.lblHelp.Text, Clipboard.GetText())
               End Sub)
    End Sub
End Class
