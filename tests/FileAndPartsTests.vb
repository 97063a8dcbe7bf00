Imports EvviLor

''' <summary>The ファイル menu (new, load, save) and the parts list buttons.</summary>
Public Class FileAndPartsTests
    ''' <summary>Starts from the program's own 新規作成, answered Yes.</summary>
    Private Function newDocument() As frmMain
        ' Every test begins here, so each starts from whatever state the program's own
        ' new-document command leaves behind rather than from hand-made globals; the Yes answer is
        ' queued before the click because the command asks for confirmation first.
        Dim f As frmMain = Ui.Main()
        Ui.AnswerNextDialog("Yes")
        f.新規作成ToolStripMenuItem.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' Running counter shared by every filled call in one test instance, so no two fields of any
    ''' part or step get the same number, even across nested structures.
    ''' </summary>
    Private fillNo As Integer
    ''' <summary>Gives every number, flag and text field of v its own value.</summary>
    Private Function filled(Of T)(ByVal v As T) As T
        ' The structure is boxed into a ValueType so that FieldInfo.SetValue changes this one
        ' boxed copy; setting fields on an unboxed copy would be lost. The box is unboxed again on
        ' return.
        Dim o As ValueType = CType(CObj(v), ValueType)
        ' Only the public fields of the listed types (Single, Integer, Boolean, String, Color) are
        ' changed; fields of any other type, including nested structures, keep the values they
        ' had. For example, with fillNo at 3 a Single gets 3.5, an Integer 3, a Boolean False and
        ' a String "t3".
        For Each fi As Reflection.FieldInfo In GetType(T).GetFields()
            fillNo += 1
            If fi.FieldType Is GetType(Single) Then fi.SetValue(o, fillNo + 0.5F)
            If fi.FieldType Is GetType(Integer) Then fi.SetValue(o, fillNo)
            If fi.FieldType Is GetType(Boolean) Then fi.SetValue(o, fillNo Mod 2 = 0)
            If fi.FieldType Is GetType(String) Then fi.SetValue(o, "t" & fillNo)
            ' Red follows the counter and blue is its complement, so colours differ from field to
            ' field while every channel stays within 0 to 255.
            If fi.FieldType Is GetType(Color) Then fi.SetValue(o, Color.FromArgb(fillNo Mod 256, 3, 255 - fillNo Mod 256, 7))
        Next
        Return DirectCast(CObj(o), T)
    End Function

    Private Function part(ByVal kind As Integer, ByVal file As String, ByVal priority As Integer) As _data.stData
        ' After the fill, the part's kind, file and priority are set by the caller, and the style,
        ' filter, draw, mask, visibility and division fields are fixed to the small values listed
        ' rather than the running numbers.
        Dim d As _data.stData = filled(New _data.stData(""))
        d.PartsType = kind : d.FileName = file : d.Priority = priority
        d.A = 200 : d.FontST = FontStyle.Bold Or FontStyle.Strikeout
        d.Filter = 2 : d.DrawType = 1 : d.Turn = 1 : d.Mask = 4 : d.visible = 0
        d.DivW = 2 : d.DivH = 3 : d.DivNo = 5 : d.args1 = 1 : d.args2 = 2 : d.args3 = 3
        Return d
    End Function

    Private Function stepOf(ByVal act As Integer, ByVal kind As Integer) As frmAnime_m.stAnime
        ' The nested structures get no values from the first fill, so each is filled on its own
        ' and assigned back, since filled returns a changed copy.
        Dim a As frmAnime_m.stAnime = filled(New frmAnime_m.stAnime(""))
        a.parts_no = 1 : a.act_type = act : a.startType = START_TYPE_1 : a.type1_SE = START_TYPE1_E
        ' The same kind is written into the selector of every sub-structure, so one call covers
        ' that variant of move, rotate, scale, pattern, other and effect at once; the colour step
        ' always uses COLOR_TYPE_TO.
        a.type_move = filled(a.type_move) : a.type_move.move_type = kind
        a.type_rotate = filled(a.type_rotate) : a.type_rotate.rotate_type = kind
        a.type_scale = filled(a.type_scale) : a.type_scale.scale_type = kind
        a.type_pattern = filled(a.type_pattern) : a.type_pattern.type = kind
        a.type_color = filled(a.type_color) : a.type_color.color_type = COLOR_TYPE_TO
        a.type_other = filled(a.type_other) : a.type_other.type = kind
        a.type_particle = filled(a.type_particle)
        a.type_effect = filled(a.type_effect) : a.type_effect.shader_no = kind
        ' The effect's parameter structures are filled after type_effect itself, because filling
        ' type_effect does not reach into them.
        a.type_effect.p_wave = filled(a.type_effect.p_wave) : a.type_effect.p_mosaic = filled(a.type_effect.p_mosaic)
        a.type_effect.p_spiral = filled(a.type_effect.p_spiral) : a.type_effect.p_distort = filled(a.type_effect.p_distort)
        ' Two orbit points with fractional and negative coordinates, so a mouse step carries a
        ' point list through the save and load.
        a.type_mouse.orbit.Add(New Microsoft.DirectX.Vector3(1.5F, -2, 3)) : a.type_mouse.orbit.Add(New Microsoft.DirectX.Vector3(4, 5.25F, 6))
        Return a
    End Function

    Private Function names(ByVal f As frmMain) As String()
        ' Names in list order, which the tests compare with the part order in _data.data.
        Return f.listParts.Items.Cast(Of String)().ToArray()
    End Function

    Private Sub selectParts(ByVal f As frmMain, ParamArray ids() As Integer)
        ' Clears first, so only the given indexes end up selected.
        f.listParts.ClearSelected()
        For Each i As Integer In ids
            f.listParts.SetSelected(i, True)
        Next
    End Sub

    <Fact>
    Sub FileMenuSavesLoadsAndStartsNew()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   ' A new document has no parts array at all, not an empty one.
                   Assert.Null(_data.data)
                   f.btnAdd.PerformClick()
                   f.btnAdd.PerformClick()
                   ' Renamed so the load below can tell the second part from a freshly added one.
                   _data.data(1).Name = "second"
                   Dim path As String = Ui.TempFile("saved.vrt")
                   Ui.AnswerNextDialog("Save", path)
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   ' The save writes the version tag vrt9 as its first line.
                   Assert.StartsWith("vrt9" & vbCrLf, _com.data_read(path))

                   newDocument()
                   Assert.Null(_data.data)
                   Assert.Equal(0, f.listParts.Items.Count)

                   Ui.AnswerNextDialog("Open", path)
                   f.読込ToolStripMenuItem.PerformClick()
                   Assert.Equal({"新規パーツ0", "second"}, names(f))
                   Assert.Equal(path, _com.now_filename)

                   _data.data(0).X = 42
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   ' The third line of the file holds the first part, and its fourth comma field
                   ' holds X, so changing X to 42 and saving again must show 42 there.
                   Assert.Equal("42", _com.data_read(path).Split({vbCrLf}, StringSplitOptions.None)(2).Split(","c)(3))
                   Dim other As String = Ui.TempFile("other.vrt")
                   Ui.AnswerNextDialog("Save", other)
                   f.名前を付けて保存ToolStripMenuItem.PerformClick()
                   ' Save As to a new path writes the same text and makes that path the current
                   ' file name.
                   Assert.Equal(_com.data_read(path), _com.data_read(other))
                   Assert.Equal(other, _com.now_filename)

                   ' A cancelled Save As leaves the document marked as changed.
                   _com.save_f = True
                   ' Cancelling the dialog writes nothing and leaves save_f as it was set just
                   ' above.
                   Ui.AnswerNextDialog("Cancel")
                   f.名前を付けて保存ToolStripMenuItem.PerformClick()
                   Assert.True(_com.save_f)
               End Sub)
    End Sub

    <Fact>
    Sub PartsAreAddedCopiedDeletedAndMovedInTheList()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   f.btnAdd.PerformClick()
                   ' Three parts are added, one through the menu, named 新規パーツ0 to 新規パーツ2.
                   f.追加ToolStripMenuItem.PerformClick()
                   f.btnAdd.PerformClick()
                   selectParts(f, 0)
                   ' Checking the text box with only part 0 selected makes part 0 a text part,
                   ' which its copy at index 3 must keep.
                   f.chkText.Checked = True
                   selectParts(f, 0, 2)
                   f.btnCopyAdd.PerformClick()
                   Assert.Equal(TYPE_TEXT, _data.data(3).PartsType)
                   Assert.NotNull(_data.data(3).bmp)
                   ' The copy gets a bitmap of its own rather than sharing the source's.
                   Assert.NotSame(_data.data(0).bmp, _data.data(3).bmp)
                   ' After the first copy the new parts 3 and 4 are selected, so this copies them
                   ' again. Each copy's name is its source's base name plus "_" and its new index,
                   ' so 新規パーツ0_3 gives 新規パーツ0_5, not 新規パーツ0_3_5.
                   f.コピー追加ToolStripMenuItem.PerformClick()
                   Assert.Equal({"新規パーツ0", "新規パーツ1", "新規パーツ2", "新規パーツ0_3", "新規パーツ2_4", "新規パーツ0_5", "新規パーツ2_6"}, names(f))
                   Assert.Equal({5, 6}, f.listParts.SelectedIndices.Cast(Of Integer)().ToArray())

                   Ui.AnswerNextDialog("Yes")
                   ' Deletes the selected copies 5 and 6; the next delete removes 新規パーツ1 and
                   ' 新規パーツ0_3, leaving three parts whose priorities are renumbered to 0, 1 and 2
                   ' with no gaps.
                   f.btnDelete.PerformClick()
                   selectParts(f, 1, 3)
                   Ui.AnswerNextDialog("Yes")
                   f.削除ToolStripMenuItem.PerformClick()
                   Assert.Equal({"新規パーツ0", "新規パーツ2", "新規パーツ2_4"}, names(f))
                   Assert.Equal({0, 1, 2}, _data.data.Select(Function(d) d.Priority).ToArray())

                   selectParts(f, 0)
                   ' Down swaps the selected part with the next one, and the selection follows the
                   ' moved part, so two Downs then two Ups bring it back to index 0.
                   f.btnDown.PerformClick()
                   Assert.Equal({"新規パーツ2", "新規パーツ0", "新規パーツ2_4"}, names(f))
                   f.btnDown.PerformClick()
                   f.btnUp.PerformClick()
                   f.btnUp.PerformClick()
                   Assert.Equal({"新規パーツ0", "新規パーツ2", "新規パーツ2_4"}, names(f))
                   Assert.Equal({0, 1, 2}, _data.drawPriority)
               End Sub)
    End Sub

    <Fact>
    Sub PriorityButtonsMoveOnePartAndShiftTheOthers()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   For i As Integer = 0 To 3
                       f.btnAdd.PerformClick()
                   Next
                   selectParts(f, 1)
                   ' Most Front gives part 1 the top priority 3, and parts 2 and 3 above it drop
                   ' by one: {0,3,1,2}. drawPriority lists part indexes by priority, so priority 0
                   ' is part 0, 1 is part 2, 2 is part 3 and 3 is part 1: {0,2,3,1}.
                   f.btnPriority_MostFront.PerformClick()
                   Assert.Equal({0, 3, 1, 2}, _data.data.Select(Function(d) d.Priority).ToArray())
                   Assert.Equal({0, 2, 3, 1}, _data.drawPriority)
                   ' Already at the top, Front changes nothing.
                   f.btnPriority_Front.PerformClick()
                   Assert.Equal({0, 3, 1, 2}, _data.data.Select(Function(d) d.Priority).ToArray())
                   ' Back swaps priorities with the part one below: part 1 goes from 3 to 2 and
                   ' part 3 goes from 2 to 3.
                   f.btnPriority_Back.PerformClick()
                   Assert.Equal({0, 2, 1, 3}, _data.data.Select(Function(d) d.Priority).ToArray())
                   ' Most Back gives part 1 priority 0 and raises the parts that were below it by
                   ' one: part 0 from 0 to 1 and part 2 from 1 to 2.
                   f.btnPriority_MostBack.PerformClick()
                   Assert.Equal({1, 0, 2, 3}, _data.data.Select(Function(d) d.Priority).ToArray())
                   ' At the bottom Back does nothing, and Front then swaps with part 0, giving
                   ' {0,1,2,3}; the label shows the selected part's priority, 1.
                   f.btnPriority_Back.PerformClick()
                   f.btnPriority_Front.PerformClick()
                   Assert.Equal({0, 1, 2, 3}, _data.data.Select(Function(d) d.Priority).ToArray())
                   Assert.Equal("1", f.lblPriority.Text)
               End Sub)
    End Sub

    <Fact>
    Sub StepsFollowTheirPartsAndGoWithTheLastPart()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   For i As Integer = 0 To 2
                       f.btnAdd.PerformClick()
                   Next
                   ' One step per part, so each step's parts_no shows how that part's index
                   ' changes.
                   frmAnime_m.anime = {New frmAnime_m.stAnime("a") With {.parts_no = 0}, New frmAnime_m.stAnime("b") With {.parts_no = 1}, New frmAnime_m.stAnime("c") With {.parts_no = 2}}
                   selectParts(f, 0)
                   ' Swapping parts 0 and 1 swaps the parts_no of the steps that point at them.
                   f.btnDown.PerformClick()
                   Assert.Equal({1, 0, 2}, frmAnime_m.anime.Select(Function(a) a.parts_no).ToArray())
                   selectParts(f, 0)
                   Ui.AnswerNextDialog("Yes")
                   ' Deleting index 0 (the old part 1) gives its step -1 and moves the steps
                   ' pointing at higher indexes down by one: 1 to 0 and 2 to 1.
                   f.btnDelete.PerformClick()
                   Assert.Equal({0, -1, 1}, frmAnime_m.anime.Select(Function(a) a.parts_no).ToArray())
                   selectParts(f, 0, 1)
                   Ui.AnswerNextDialog("Yes")
                   f.削除ToolStripMenuItem.PerformClick()
                   ' Deleting every remaining part leaves both the parts array and the steps array
                   ' as Nothing, not empty.
                   Assert.Null(_data.data)
                   Assert.Null(frmAnime_m.anime)
               End Sub)
    End Sub

    ''' <summary>
    ''' Every field gets a value of its own, so a field that the loader drops or reads into the
    ''' wrong place changes the file saved again.
    ''' </summary>
    <Fact>
    Sub SavedPartsAndStepsOfEveryKindLoadBackTheSame()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   Dim png As String = Ui.TempFile("p.png")
                   ' A real small PNG, so the picture part refers to a file that exists on disk.
                   Using b As New Bitmap(8, 6) : b.Save(png, Imaging.ImageFormat.Png) : End Using
                   ' Priorities 2, 0 and 1 are out of list order, so a loader that rebuilt them
                   ' from position would change the file saved again.
                   _data.data = {part(TYPE_PICTURE, png, 2), part(TYPE_TEXT, "文字", 0), part(TYPE_3D, TEMP_STR_Box, 1)}
                   Dim steps As New List(Of frmAnime_m.stAnime)
                   ' The steps cover move kinds 0 to 5, the two other-move kinds, three kinds each
                   ' of rotate, scale and pattern, and one each of colour, visibility, memo, mouse
                   ' and particle, plus effect shaders 1, 3, 5 and 6.
                   For k As Integer = 0 To 5
                       steps.Add(stepOf(ACT_MOVE, k))
                   Next
                   For Each k As Integer In {MOVE_TYPE_DIR, MOVE_TYPE_PARTS}
                       steps.Add(stepOf(ACT_MOVE2, k))
                   Next
                   For k As Integer = 0 To 2
                       steps.Add(stepOf(ACT_ROTATE, k)) : steps.Add(stepOf(ACT_SCALE, k)) : steps.Add(stepOf(ACT_PATTERN, k))
                   Next
                   steps.Add(stepOf(ACT_COLOR, 0))
                   steps.Add(stepOf(ACT_OTHER, OTHER_TYPE_VISIBLE)) : steps.Add(stepOf(ACT_OTHER, OTHER_TYPE_MEMO))
                   steps.Add(stepOf(ACT_MOUSE, 0))
                   steps.Add(stepOf(ACT_PARTICLE, 0))
                   For Each k As Integer In {1, 3, 5, 6}
                       steps.Add(stepOf(ACT_EFFECT, k))
                   Next
                   frmAnime_m.anime = steps.ToArray()
                   ' Every other step keeps START_TYPE_1, so both start types are written.
                   frmAnime_m.anime(0).startType = START_TYPE_0
                   _data.frame_max = 30 : _data.frame_wait = 2 : _data.frame_skip = 1 : _data.anime_endAction = ANIME_END_LOOP
                   _data.screenW = 640 : _data.screenH = 480 : _data.backC = Color.Navy : _data.lineC = Color.Lime : _data.lightC = Color.Gray
                   _data.light_AngleX = 1.5F : _data.light_AngleY = 2.5F : _data.camera_AngleX = 3.5F : _data.camera_AngleY = 4.5F : _data.camera_AngleZ = 5.5F : _data.camera_R = 6.5F
                   ' The zoom settings are set through the form's own controls; the save is
                   ' expected to carry them too, since the second file must match.
                   f.chkZoomEnable.Checked = True : f.numZoomW.Value = 321 : f.numZoomH.Value = 123
                   Dim saved As String = Ui.TempFile("all.vrt")
                   ' Saved directly rather than through the menu, so no file dialog is answered.
                   _data.data_save(saved)

                   newDocument()
                   Ui.AnswerNextDialog("Open", saved)
                   f.読込ToolStripMenuItem.PerformClick()
                   Assert.Equal({TYPE_PICTURE, TYPE_TEXT, TYPE_3D}, _data.data.Select(Function(d) d.PartsType).ToArray())
                   Assert.Equal(steps.Count, frmAnime_m.anime.Length)
                   Dim again As String = Ui.TempFile("again.vrt")
                   _data.data_save(again)
                   ' Comparing the two files as text checks every field at once, including ones
                   ' with no assert of their own.
                   Assert.Equal(_com.data_read(saved), _com.data_read(again))
               End Sub)
    End Sub

    ''' <summary>A small file of each older format, as its loader reads it: two parts, and from vrt5 on a rotate step and a show step (step lines split at /).</summary>
    <Theory>
    <InlineData("vrt1", "320,240,-1,-65536", "{1},txt{1},{0},20,0,100,100,255,{2},False,-16777216,False,-1,Arial,12,False,False,False,False,0,1", "")>
    <InlineData("vrt2", "320,240,-1,-65536", "{1},txt{1},{0},20,0,100,100,255,{2},False,-16777216,False,-1,Arial,12,False,False,False,False,0,1,0", "")>
    <InlineData("vrt3", "320,240,False,400,400,-1,-65536,0,-1,320,230,5.9,2.09,7", "2,{1},txt{1},{0},20,0,0,0,0,100,100,100,{2},False,-16777216,False,-1,Arial,12,False,False,False,False,0,1,0,0,0,0,0,127", "")>
    <InlineData("vrt4", "320,240,False,400,400,-1,-65536,0,-1,320,230,5.9,2.09,7", "2,{1},txt{1},{0},20,0,0,0,0,100,100,100,{2},False,-16777216,False,-1,Arial,12,False,False,False,False,0,1,0,0,0,0,0,0,127,0,100", "")>
    <InlineData("vrt5", "320,240,False,400,400,-1,-65536,0,-1,320,230,5.9,2.09,7", "2,{1},txt{1},{0},20,0,0,0,0,100,100,100,{2},False,-16777216,False,-1,Arial,12,False,False,False,False,0,1,0,0,0,0,0,0,127,0,100,", "r,0,0,2,5,0,0,1,0,1,0,0,45,0,0/o,1,0,2,5,0,0,3,1")>
    <InlineData("vrt6", "320,240,False,400,400,-1,-65536,0,-1,320,230,5.9,2.09,7", "2,{1},txt{1},{0},20,0,0,0,0,100,100,100,{2},False,-16777216,False,-1,Arial,12,False,False,False,False,0,1,0,0,0,0,0,0,127,0,100,", "r,0,0,2,5,0,0,1,0,1,0,0,45,0,0,100/o,1,0,2,5,0,0,3,1")>
    <InlineData("vrt7", "320,240,False,400,400,-1,-65536,0,-1,320,230,5.9,2.09,0,7", "2,{1},txt{1},{0},20,0,0,0,0,100,100,100,{2},255,False,-16777216,False,-1,False,-1,Arial,12,False,False,False,False,0,1,0,0,1,1,1,0,0,0,0,0,127,0,100,", "r,0,0,2,5,0,0,1,0|1|0|0|45|0|0/o,1,0,2,5,0,0,3,1")>
    <InlineData("vrt8", "320,240,False,400,400,-1,-65536,0,-1,320,230,5.9,2.09,0,7", "2,{1},txt{1},{0},20,0,0,0,0,100,100,100,{2},255,False,-16777216,False,-1,False,-1,Arial,12,False,False,False,False,0,1,0,0,1,1,1,0,0,0,0,0,127,0,100,", "r,0,0,2,5,0,0,1,0|1|0|0|45|0|0/o,1,0,2,5,0,0,3,1")>
    Sub OlderFormatsLoadTheirPartsAndSteps(ByVal version As String, ByVal header As String, ByVal partLine As String, ByVal stepLines As String)
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   ' Each part line is a format string: {0} is X, {1} the name, also used in "txt"
                   ' plus the name, and {2} the priority. This gives part a at X 10 with priority
                   ' 1 and part b at X 30 with priority 0.
                   Dim lines As New List(Of String) From {version, header, String.Format(partLine, 10, "a", 1), String.Format(partLine, 30, "b", 0)}
                   If stepLines <> "" Then
                       ' The step section line "20,0,1" gives frame_max 20. The steps follow one
                       ' per line, split at "/"; from vrt7 on the rotate values sit in one comma
                       ' field, split at "|".
                       lines.Add("[ANIME]") : lines.Add("20,0,1")
                       lines.AddRange(stepLines.Split("/"c))
                   End If
                   Dim path As String = Ui.TempFile(version & ".vrt")
                   _com.data_write(path, String.Join(vbCrLf, lines))
                   Ui.AnswerNextDialog("Open", path)
                   f.読込ToolStripMenuItem.PerformClick()
                   Assert.Equal({"a", "b"}, names(f))
                   ' Priorities come from the file, not from list order.
                   Assert.Equal({1, 0}, _data.data.Select(Function(d) d.Priority).ToArray())
                   Assert.Equal({10.0F, 30.0F}, _data.data.Select(Function(d) d.X).ToArray())
                   Assert.Equal(TYPE_TEXT, _data.data(0).PartsType)
                   Assert.Equal(320, _data.screenW)
                   If stepLines <> "" Then
                       Assert.Equal(20, _data.frame_max)
                       Assert.Equal({ACT_ROTATE, ACT_OTHER}, frmAnime_m.anime.Select(Function(a) a.act_type).ToArray())
                       Assert.Equal(45.0F, frmAnime_m.anime(0).type_rotate.x)
                       Assert.Equal(OTHER_TYPE_VISIBLE, frmAnime_m.anime(1).type_other.type)
                       ' The show step loads as an other step of the visible type with
                       ' OTHER_SPECIAL_VISIBLE.
                       Assert.Equal(OTHER_SPECIAL_VISIBLE, frmAnime_m.anime(1).type_other.visible)
                   End If
               End Sub)
    End Sub

    <Fact>
    Sub LoadOfUnknownEmptyOrBrokenFileLeavesNoParts()
        Ui.Run(Sub()
                   Dim f As frmMain = newDocument()
                   ' An unknown version, an empty file, and a step section cut short.
                   For Each text As String In {"vrt0" & vbCrLf & "512,512" & vbCrLf & "1,a", "", "vrt9" & vbCrLf & "512,512" & vbCrLf & "1,a" & vbCrLf & "[ANIME]" & vbCrLf & "10" & vbCrLf & "s"}
                       ' A part is added first, so the assertions below show the failed load
                       ' cleared it.
                       f.btnAdd.PerformClick()
                       Dim path As String = Ui.TempFile("bad.vrt")
                       _com.data_write(path, text)
                       Ui.AnswerNextDialog("Open", path)
                       ' Two answers are queued: the path for the open dialog, then OK for the
                       ' message shown when the load fails.
                       Ui.AnswerNextDialog("OK")
                       f.読込ToolStripMenuItem.PerformClick()
                       Assert.Null(_data.data)
                       Assert.Null(frmAnime_m.anime)
                       ' Each case ends with no parts, no steps and an empty list, whatever was
                       ' there before.
                       Assert.Equal(0, f.listParts.Items.Count)
                   Next
               End Sub)
    End Sub
End Class
