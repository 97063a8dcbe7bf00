' Records a mouse path into the selected animation's orbit list, replays that path as positions
' for a drawn part, and draws it as an on-screen marker. mMouse_Start and mMouse_Stop switch
' orbit_state, which mMouse_run checks before it adds a sampled point. actMouse then steps
' mMouse_Anime through the stored points with the entry's w_simple_int cursor. The entry's state
' is set to 2 at the end of the list, and that stops playback. mMouse_draw_marker reads the same
' orbit list for the entry selected in listAnime.
Imports Microsoft.DirectX

Module frmAnime_7_Mouse

    Public Const MOUSE_MARKER_NONE As Integer = 0
    Public Const MOUSE_MARKER_DOT As Integer = 1
    Public Const MOUSE_MARKER_LINE As Integer = 2
    Public Const MOUSE_MARKER_DOT_LINE As Integer = 3

    Public Const MOUSE_MARKER_NONE_STR As String = "なし"
    Public Const MOUSE_MARKER_DOT_STR As String = "点表示"
    Public Const MOUSE_MARKER_LINE_STR As String = "線表示"
    Public Const MOUSE_MARKER_DOT_LINE_STR As String = "点＋線表示"

    Public orbit_state As Integer
    Public Const ORBIT_NONE As Integer = 0
    Public Const ORBIT_START As Integer = 1

    Public link_MouseMarker As cLink

    ''' <summary>
    ''' Chooses which draw routine mMouse_draw_marker uses. The default is the line display.
    ''' </summary>
    Public mMouse_Marker As Integer = MOUSE_MARKER_LINE
    ''' <summary>
    ''' mMouse_run takes a sample, then skips this many calls before it takes the next one.
    ''' mMouse_Interval_Count is the shared countdown between samples.
    ''' </summary>
    Public mMouse_Interval As Integer = 5
    Public mMouse_Interval_Count As Integer = 0

    Sub mAnime_Mouse_setCmb()
        link_MouseMarker = New cLink
        ' Only the none and line entries are added to the combo box.
        link_MouseMarker.add(MOUSE_MARKER_NONE, MOUSE_MARKER_NONE_STR, -1)
        link_MouseMarker.add(MOUSE_MARKER_LINE, MOUSE_MARKER_LINE_STR, -1)
        link_MouseMarker.setComboBox(frmAnime.cmbMouse_Marker)
        frmAnime.numMouse_Interval.Value = mMouse_Interval
    End Sub

    ''' <summary>
    ''' Playback runs only when a part is assigned and the entry has not reached state 2, which
    ''' mMouse_Anime sets after the last point.
    ''' </summary>
    Sub actMouse(ByRef ani As frmAnime_m.stAnime)
        If ani.parts_no >= 0 Then
            If ani.state <> 2 Then
                mMouse_Anime(ani)
            End If
        End If
    End Sub

    Sub mMouse_Anime(ByRef ani As frmAnime_m.stAnime)
        Dim id As Integer = ani.parts_no
        With ani.type_mouse
            ' w_simple_int is the playback cursor into orbit. This guard skips work for an empty
            ' list and never reads past the end.
            If .orbit.Count > ani.w_simple_int Then
                Dim o As [Object] = .orbit(ani.w_simple_int)
                Dim vOne As Vector3
                ' A Nothing entry is replayed as the origin (0,0,0).
                If o Is Nothing Then
                    vOne = New Vector3
                Else
                    vOne = CType(o, Vector3)
                End If
                Dim v As Vector3 = vOne
                frmAnime_m.data_ani_draw(id).X = v.X
                frmAnime_m.data_ani_draw(id).Y = v.Y
                frmAnime_m.data_ani_draw(id).Z = v.Z
                ani.w_simple_int += 1
                ' Example with 3 points: successive calls copy indices 0, 1 and 2. After the third
                ' call the cursor is 3 >= 3, so state becomes 2 and actMouse stops calling.
                If ani.w_simple_int >= .orbit.Count Then ani.state = 2
            End If
        End With
    End Sub

    Sub mMouse_Start()
        orbit_state = ORBIT_START
    End Sub
    Sub mMouse_Stop()
        orbit_state = ORBIT_NONE
    End Sub

    Sub mMouse_draw_marker()
        If mMouse_Marker = MOUSE_MARKER_NONE Then Exit Sub
        ' The list box's selected index is used directly as the index into frmAnime_m.anime.
        Dim i As Integer = frmAnime.listAnime.SelectedIndex
        If i < 0 Then Exit Sub
        If frmAnime_m.anime(i).act_type <> ACT_MOUSE Then Exit Sub

        With frmAnime_m.anime(i).type_mouse
            If mMouse_Marker = MOUSE_MARKER_DOT Then
                mMouse_draw_marker_Dot(.orbit)
            ElseIf mMouse_Marker = MOUSE_MARKER_LINE Then
                mMouse_draw_marker_Line(.orbit)
            ElseIf mMouse_Marker = MOUSE_MARKER_DOT_LINE Then
                ' In dot-and-line mode both routines run, line first.
                mMouse_draw_marker_Line(.orbit)
                mMouse_draw_marker_Dot(.orbit)
            End If
        End With
    End Sub

    Sub mMouse_draw_marker_Dot(ByRef orbit As ArrayList)

    End Sub
    Sub mMouse_draw_marker_Line(ByRef orbit As ArrayList)
        ' Draws the stored points as a blue 2D polyline. Their X and Y are the raw x and y that
        ' mMouse_run received.
        mDX_Define.DD.line.drawArrayList_2D(orbit, System.Drawing.Color.Blue)
    End Sub
    Sub mMouse_run(ByVal x As Integer, ByVal y As Integer)
        ' The countdown runs even when recording is off. Example with interval 5: call 1 samples
        ' and sets the count to 5, calls 2 to 6 count down to 0, and call 7 samples again, so one
        ' sample is taken every 6 calls.
        If mMouse_Interval_Count > 0 Then
            mMouse_Interval_Count -= 1
        Else
            mMouse_Interval_Count = mMouse_Interval
            If orbit_state = ORBIT_START Then
                Dim i As Integer = frmAnime.listAnime.SelectedIndex
                ' With no selection the sample is dropped, but the countdown has already been
                ' reset.
                If i < 0 Then Exit Sub
                ' Z is fixed at 0, so recorded points lie in a flat plane.
                Dim v As New Vector3(x, y, 0)
                frmAnime_m.anime(i).type_mouse.orbit.Add(v)
            End If
        End If
    End Sub

End Module
