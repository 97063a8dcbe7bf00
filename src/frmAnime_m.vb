' Holds the animation editor's shared state and the frame-by-frame playback engine. Each entry of
' anime() is one action on one part, and its settings live in the per-kind sub-structures: move,
' rotate, scale, colour, other, pattern, mouse orbit, particle and effect. Playback starts with
' init_anime, which copies the parts from data into data_ani_draw and resets every entry's work
' fields. createFrame replays frames 1..N from that fresh copy, while nextFrame advances one
' frame. In both, AnimeAction uses checkStart and checkEnd to decide whether an entry runs in that
' frame, then passes it to the act routine for its act_type. Render_Anime draws data_ani_draw,
' then screen effects and edit markers, into frmAnime.picMain_Anime.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module frmAnime_m
    ''' <summary>
    ''' Action kind ids stored in stAnime.act_type; AnimeAction dispatches on these values, and
    ''' link_act/link_tabType pair each id with its *_STR label below.
    ''' </summary>
    Public Const ACT_MOVE As Integer = 0
    Public Const ACT_ROTATE As Integer = 1
    Public Const ACT_SCALE As Integer = 2
    Public Const ACT_OTHER As Integer = 3
    Public Const ACT_COLOR As Integer = 4
    Public Const ACT_PATTERN As Integer = 5
    Public Const ACT_MOVE2 As Integer = 6
    Public Const ACT_MOUSE As Integer = 7
    Public Const ACT_PARTICLE As Integer = 8
    Public Const ACT_EFFECT As Integer = 9
    'アニメメニュー出力
    Public Const ACT_MOVE_STR As String = "移動"
    Public Const ACT_ROTATE_STR As String = "回転"
    Public Const ACT_SCALE_STR As String = "スケール"
    Public Const ACT_OTHER_STR As String = "その他"
    Public Const ACT_COLOR_STR As String = "カラー"
    Public Const ACT_PATTERN_STR As String = "パターン"
    Public Const ACT_MOVE2_STR As String = "移動2"
    Public Const ACT_MOUSE_STR As String = "マウス軌道"
    Public Const ACT_PARTICLE_STR As String = "パーティクル"
    Public Const ACT_EFFECT_STR As String = "エフェクト"

    '開始型
    Public Const START_TYPE_0 As Integer = 0
    Public Const START_TYPE_1 As Integer = 1
    ''' <summary>
    ''' Values for stAnime.type1_SE when startType is START_TYPE_1: S keys the start to the target
    ''' entry's running frame count (w_count), E keys it to the target's count of frames after it
    ''' ended (w_quit_count).
    ''' </summary>
    Public Const START_TYPE1_S As Integer = 0
    Public Const START_TYPE1_E As Integer = 1
    Public Const START_TYPE1_S_STR As String = "開始後"
    Public Const START_TYPE1_E_STR As String = "終了後"
    '終了後の動作
    Public Const ANIME_END_STOP As Integer = 0
    ''' <summary>
    ''' Values offered by link_Anime_End; nothing in this module reads them during playback.
    ''' </summary>
    Public Const ANIME_END_LOOP As Integer = 1
    Public Const ANIME_END_NONESTOP As Integer = 2
    Public Const ANIME_END_STOP_STR As String = "停止"
    Public Const ANIME_END_LOOP_STR As String = "ループ"
    Public Const ANIME_END_NONESTOP_STR As String = "続行"

    'エフェクト対象
    Public Const ANIME_EFFECT_TARGET_PARTS As Integer = 0
    ''' <summary>
    ''' Only ANIME_EFFECT_TARGET_SCREEN is tested here, in draw_screenEffect; entries with any other
    ''' target are skipped by that pass.
    ''' </summary>
    Public Const ANIME_EFFECT_TARGET_SCREEN As Integer = 1

    ''' <summary>
    ''' Values for stTYPE_OTHER fields: type selects visibility vs memo, memoType set vs append,
    ''' memoIsTarget whether the memo is tied to the active span.
    ''' </summary>
    Public Const OTHER_TYPE_VISIBLE As Integer = 0
    Public Const OTHER_TYPE_MEMO As Integer = 1
    Public Const OTHER_MEMO_TYPE_SET As Integer = 0
    Public Const OTHER_MEMO_TYPE_ADD As Integer = 1
    Public Const OTHER_MEMO_TARGET_OFF As Integer = 0
    Public Const OTHER_MEMO_TARGET_ON As Integer = 1

    ''' <summary>
    ''' Fixed-point divisor for editor values: drawMarker_Anime divides type_scale by it, so a
    ''' stored scale of 150 becomes a world scale of 1.5 and the default of DIV_3D itself is 1.0.
    ''' </summary>
    Public Const DIV_3D As Single = 100.0
    Public Const DIV_3D_R As Single = 50.0
    ''' <summary>
    ''' Module-level frame number that nextFrame plays; createFrame's parameter of the same name
    ''' shadows it.
    ''' </summary>
    Public frame As Integer = 1 'アニメフレーム数
    Public wait_now As Integer = 0 'アニメ中のウェイト
    ''' <summary>
    ''' Used by drawMarker_Anime as the base position of a 3D particle marker; this module only
    ''' reads it.
    ''' </summary>
    Public anime_marker_pos As Vector3
    Public anime_marker_ang As Vector3
    Public anime_marker_scale As Vector3

    ''' <summary>
    ''' Holds one of the ANIME_* states below; Render_Anime draws the selection axes, frame and
    ''' marker only while it equals ANIME_STOP.
    ''' </summary>
    Public anime_state As Integer = 0
    Public Const ANIME_STOP As Integer = 0
    Public Const ANIME_PLAYING As Integer = 1
    Public Const ANIME_END As Integer = 2
    Public Const ANIME_PAUSE As Integer = 10

    Public backClear As Boolean = True
    ''' <summary>
    ''' Render_Anime clears the back buffer before drawing parts only while this is True; init_anime
    ''' sets it back to True on every reset.
    ''' </summary>
    Public backClear_f As Boolean = True

    ''' <summary>
    ''' One animation entry: which part it acts on (parts_no, an index into data_ani_draw), when it
    ''' starts and stops (startType plus the type0/type1 fields), what it does (act_type plus the
    ''' matching sub-structure), and the per-playback work fields that init_anime resets.
    ''' </summary>
    Public Structure stAnime
        Public name As String
        Public parts_no As Integer ''対象のパーツ番号
        Public startType As Integer ''START_TYPE_0:時間指定の場合　START_TYPE_1:他のパーツの動作を指定
        Public type0_StartFrame As Integer '' 開始フレーム
        Public type0_ActFrame As Integer '' 動作フレーム
        Public type1_target_id As Integer ''ターゲットパーツ番号
        Public type1_SE As Integer ''開始：０　終了：１
        Public act_type As Integer ''動作行動
        Public type_move As stTYPE_MOVE
        Public type_rotate As stTYPE_ROTATE
        Public type_scale As stTYPE_SCALE
        Public type_color As stTYPE_COLOR
        Public type_other As stTYPE_OTHER
        Public type_pattern As stTYPE_PATTERN
        Public type_mouse As stTYPE_MOUSE
        Public type_particle As stTYPE_PARTICLE
        Public type_effect As stTYPE_EFFECT

        '操作中の一時的な変数
        Public w_simple_sng As Single
        Public w_simple_int As Integer
        Public w_simple_bln As Boolean
        ''' <summary>
        ''' Counts every frame for which checkStart held, including frames after checkEnd stopped
        ''' the action; checkStart of other entries (type1_SE = S) reads it.
        ''' </summary>
        Public w_count As Integer
        Public w_x As Single
        Public w_y As Single
        Public w_z As Single
        Public w_a As Single
        Public w_r As Single
        Public w_g As Single
        Public w_b As Single
        ''' <summary>
        ''' Counts frames where the entry had started but checkEnd was False; with StartFrame 2 and
        ''' ActFrame 10 under START_TYPE_0, at frame 15 w_count is 14 and this is 4 (frames 12 to
        ''' 15).
        ''' </summary>
        Public w_quit_count As Integer
        ''' <summary>
        ''' First frame in which checkStart held; 0 means not yet started, which works because
        ''' playback frames are numbered from 1. checkEnd of dependent entries adds their ActFrame
        ''' to it.
        ''' </summary>
        Public w_startedFrame As Integer

        ''' <summary>
        ''' Reset to 0 by init_anime; no code in this module reads it.
        ''' </summary>
        Public state As Integer
        ''' <summary>
        ''' w_memo and w_memo_f are work fields cleared by init_anime, alongside the other w_
        ''' fields, at each playback reset.
        ''' </summary>
        Public w_memo As String
        Public w_memo_f As Boolean

        ''' <summary>
        ''' Builds an entry with editor defaults. startType and act_type are not assigned, so they
        ''' keep the Integer default 0, which is START_TYPE_0 and ACT_MOVE.
        ''' </summary>
        Sub New(ByVal _name As String)
            name = _name

            parts_no = 0
            type0_ActFrame = 0
            ' With START_TYPE_0 the entry begins at frame 2; with ActFrame 0, checkEnd never stops
            ' it.
            type0_StartFrame = 2
            type1_target_id = 0
            type1_SE = START_TYPE1_S
            With type_move
                .simple_type = 0
                .simple_speed = 5.0
                .simple_size = DIV_3D
                .direction_speed = 5.0
                .direction_HoseiX = 0.0
                .direction_HoseiY = 0.0
                .direction_HoseiZ = 0.0
                .func_mul_X = DIV_3D
                .func_mul_Y = DIV_3D
                .func_mul_Z = DIV_3D
                .func_n_def = 0
                .func_n_add = 1
                .func_a = 1.0
                .func_b = 1.0

                .direction_speed = 5.0
                .direction_HoseiX = 0.0
                .direction_HoseiY = 0.0
                .direction_HoseiZ = 0.0

                .Parts_Speed = 5.0
                .Parts_id = 0
            End With
            With type_rotate
                .simple_type = 0
                .simple_speed = 5.0
                .simple_min = 0.0
                .simple_max = DIV_3D
                .simple_angle = DIV_3D
                .simple_turn = False
            End With
            With type_scale
                .x = DIV_3D
                .y = DIV_3D
                .z = DIV_3D
                .simple_type = 0
                .simple_speed = 5.0
                .simple_min = 0.0
                .simple_max = 1000
                .simple_size = DIV_3D
                .simple_turn = False
            End With
            With type_pattern
                .type = 0
                .play_startNo = 0
                .play_wait = 0
                .play_action = 0
                .stop_action = 0
                .pattern_No = 0
            End With
            ' The orbit list must exist before stTYPE_MOUSE.add, getString or clone run, because
            ' each of them uses orbit directly.
            type_mouse.orbit = New ArrayList
            With type_color
                .color_type = 0
                .draw_color = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            End With
            With type_other
                .type = OTHER_TYPE_MEMO
                .visible = 0
                .memoType = OTHER_MEMO_TYPE_SET
                .memoIsTarget = OTHER_MEMO_TARGET_OFF
                .memo = ""
                .targetFrame = 1
            End With
            With type_particle
                .Particle_Type = 0
                .Angle = 0.0
                .Size = DIV_3D
                .Seed = 0
                .SeedReset_Frame = 0
                .Num = 100
                .repop = 1
                .Time = 60
                .Freq = 1.0
                .Speed = 5.0
                .UpDown = 0.0
                .Move_bure = 10
                .Move_Angle = 0
                .AngType = 0
                .FadeIn = 0
                .FadeOut = 0
                .Gravity = 0.0
                .Zahyo_Type = 0
                .X = 0.0
                .Y = 0.0
                .Z = 0.0
            End With
            With type_effect
                .shader_no = 1
                .target = ANIME_EFFECT_TARGET_PARTS
                .p_wave = New stParam(DIV_3D, DIV_3D, DIV_3D, DIV_3D, 0)
                .p_mosaic = New stParam(30, 0, 0, 0, 0)
                .p_spiral = New stParam(DIV_3D, DIV_3D, DIV_3D, 10, 0)
                .p_distort = New stParam(DIV_3D, DIV_3D, DIV_3D_R, DIV_3D, 0)
                .w_param = New Vector4(0.0, 0.0, 0.0, 0.0)
            End With
        End Sub

        ''' <summary>
        ''' Copies the configured settings only: the w_ work fields and state take their defaults,
        ''' and so do w_param and w_enable inside the effect copy. Move, rotate, scale, colour,
        ''' pattern and other are plain structures, so assignment copies them. Mouse, particle and
        ''' effect go through their own clone methods.
        ''' </summary>
        Public Function clone() As stAnime
            Return New stAnime With {.name = name, _
            .parts_no = parts_no, _
            .startType = startType, _
            .type0_StartFrame = type0_StartFrame, _
            .type0_ActFrame = type0_ActFrame, _
            .type1_target_id = type1_target_id, _
            .type1_SE = type1_SE, _
            .act_type = act_type, _
            .type_move = type_move, _
            .type_rotate = type_rotate, _
            .type_scale = type_scale, _
            .type_color = type_color, _
            .type_pattern = type_pattern, _
            .type_other = type_other, _
            .type_mouse = type_mouse.clone, _
            .type_particle = type_particle.clone, _
            .type_effect = type_effect.clone}
        End Function

        Public Function getActFrame() As Integer
            Return type0_ActFrame
        End Function

        Public Function getStartFrame() As Integer
            Return type0_StartFrame
        End Function

        ''' <summary>
        ''' The three *TypeTo tests need both the matching act_type and sub-type 0; drawMarker_Anime
        ''' uses them to choose which override to draw, and at most one can be True for a given
        ''' entry.
        ''' </summary>
        Public Function isMoveTypeTo() As Boolean
            Dim tf As Boolean = False
            If act_type = ACT_MOVE AndAlso type_move.move_type = 0 Then
                tf = True
            End If
            Return tf
        End Function

        Public Function isRotateTypeTo() As Boolean
            Dim tf As Boolean = False
            If act_type = ACT_ROTATE AndAlso type_rotate.rotate_type = 0 Then
                tf = True
            End If
            Return tf
        End Function

        Public Function isScaleTypeTo() As Boolean
            Dim tf As Boolean = False
            If act_type = ACT_SCALE AndAlso type_scale.scale_type = 0 Then
                tf = True
            End If
            Return tf
        End Function

        ''' <summary>
        ''' Also depends on frmAnime_7_Mouse.orbit_state, so the result changes with that module's
        ''' editing state, not only with this entry.
        ''' </summary>
        Public Function isMouse() As Boolean
            Dim tf As Boolean = False
            If act_type = ACT_MOUSE AndAlso frmAnime_7_Mouse.orbit_state = 1 Then
                tf = True
            End If
            Return tf
        End Function

        Public Function isParticle() As Boolean
            Dim tf As Boolean = False
            If act_type = ACT_PARTICLE Then tf = True
            Return tf
        End Function

        Public Function isEffect() As Boolean
            Dim tf As Boolean = False
            If act_type = ACT_EFFECT Then tf = True
            Return tf
        End Function
    End Structure

    ''' <summary>
    ''' Settings for ACT_MOVE and ACT_MOVE2. Which field groups matter depends on move_type, as
    ''' getString shows: types 0 and 1 use the chk/x/y/z group, 2 the simple_ group, 3 the func_
    ''' group, 4 the direction_ group and 5 the Parts_ group.
    ''' </summary>
    Public Structure stTYPE_MOVE
        Public move_type As Integer 'ANIME_MOVE_某 0:相対移動　1:絶対移動　2:加速減速　3:擬似三角関数　4:対象者に体当たり　5：パーツ間使用時に相手の座標を自分にコピー
        ''相対移動・絶対移動(X,Y,Z)
        Public chk_x As Boolean
        Public chk_y As Boolean
        Public chk_z As Boolean
        Public x As Single
        Public y As Single
        Public z As Single

        ''加速減速(シンプル)
        Public simple_type As Integer
        Public simple_turn As Boolean
        Public simple_speed As Single 'ANIME_ACTION_SPEED　ならスピード　ANIME_ACTION_MAXTIME　なら作動時間(frame)
        Public simple_size As Single
        Public simple_max As Single
        Public simple_min As Single

        ''擬似三角関数((((frame-func_n_add)*func_mul_XYZ)/func_hosei_XYZ　+　func_n_def)*func_a
        Public chk_func_x As Boolean
        Public chk_func_y As Boolean
        Public chk_func_z As Boolean
        Public func_X As Integer 'ANIME_FUNC_TYPE_+の０～数字
        Public func_Y As Integer
        Public func_Z As Integer
        Public func_mul_X As Single
        Public func_mul_Y As Single
        Public func_mul_Z As Single
        Public func_hosei_X As Single
        Public func_hosei_Y As Single
        Public func_hosei_Z As Single
        Public func_n_def As Single
        Public func_n_add As Single
        Public func_a As Single
        Public func_b As Single

        ''対象者に体当たり
        Public direction_speed As Single
        Public direction_HoseiX As Single
        Public direction_HoseiY As Single
        Public direction_HoseiZ As Single

        ''パーツ間使用
        Public Parts_Speed As Single
        Public Parts_id As Integer

        ''' <summary>
        ''' Serialises as move_type followed by "|"-separated fields of the active group only; for
        ''' example, type 5 with speed 5 and id 3 gives "5|5|3". A move_type outside 0..5 yields
        ''' just the number.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            str &= move_type
            ' Types 0 and 1 write the same six fields, so a reader tells them apart only by the
            ' leading type number.
            If move_type = 0 Then
                str &= "|" & getStringFromBoolean(chk_x)
                str &= "|" & getStringFromBoolean(chk_y)
                str &= "|" & getStringFromBoolean(chk_z)
                str &= "|" & x
                str &= "|" & y
                str &= "|" & z
            ElseIf move_type = 1 Then
                str &= "|" & getStringFromBoolean(chk_x)
                str &= "|" & getStringFromBoolean(chk_y)
                str &= "|" & getStringFromBoolean(chk_z)
                str &= "|" & x
                str &= "|" & y
                str &= "|" & z
            ElseIf move_type = 2 Then
                ' For the simple group the order is type, turn, speed, size, max, min;
                ' stTYPE_SCALE writes min before max, so each reader must follow its own
                ' structure's order.
                str &= "|" & simple_type
                str &= "|" & getStringFromBoolean(simple_turn)
                str &= "|" & simple_speed
                str &= "|" & simple_size
                str &= "|" & simple_max
                str &= "|" & simple_min
            ElseIf move_type = 3 Then
                str &= "|" & getStringFromBoolean(chk_func_x)
                str &= "|" & getStringFromBoolean(chk_func_y)
                str &= "|" & getStringFromBoolean(chk_func_z)
                str &= "|" & func_X
                str &= "|" & func_Y
                str &= "|" & func_Z
                str &= "|" & func_mul_X
                str &= "|" & func_mul_Y
                str &= "|" & func_mul_Z
                str &= "|" & func_hosei_X
                str &= "|" & func_hosei_Y
                str &= "|" & func_hosei_Z
                str &= "|" & func_n_def
                str &= "|" & func_n_add
                str &= "|" & func_a
                str &= "|" & func_b
            ElseIf move_type = 4 Then
                str &= "|" & direction_speed
                str &= "|" & direction_HoseiX
                str &= "|" & direction_HoseiY
                str &= "|" & direction_HoseiZ
            ElseIf move_type = 5 Then
                str &= "|" & Parts_Speed
                str &= "|" & Parts_id
            End If
            Return str
        End Function
    End Structure

    ''' <summary>
    ''' Rotation settings, laid out like stTYPE_MOVE: types 0 and 1 use the chk/x/y/z group and type
    ''' 2 the simple_ group. drawMarker_Anime reads x, y and z as angles.
    ''' </summary>
    Public Structure stTYPE_ROTATE
        Public rotate_type As Integer
        Public chk_x As Boolean
        Public chk_y As Boolean
        Public chk_z As Boolean

        Public x As Single
        Public y As Single
        Public z As Single

        Public simple_type As Integer
        Public simple_turn As Boolean
        Public simple_speed As Single
        Public simple_min As Single
        Public simple_max As Single
        Public simple_angle As Single

        ''' <summary>
        ''' The output is the rotate_type number, then the fields of that type joined by "|"; any
        ''' other type yields just the number.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            str &= rotate_type
            If rotate_type = 0 Then
                str &= "|" & getStringFromBoolean(chk_x)
                str &= "|" & getStringFromBoolean(chk_y)
                str &= "|" & getStringFromBoolean(chk_z)
                str &= "|" & x
                str &= "|" & y
                str &= "|" & z
            ElseIf rotate_type = 1 Then
                str &= "|" & getStringFromBoolean(chk_x)
                str &= "|" & getStringFromBoolean(chk_y)
                str &= "|" & getStringFromBoolean(chk_z)
                str &= "|" & x
                str &= "|" & y
                str &= "|" & z
            ElseIf rotate_type = 2 Then
                ' Type 2 writes min, max, then angle, six fields in all after the type number.
                str &= "|" & simple_type
                str &= "|" & getStringFromBoolean(simple_turn)
                str &= "|" & simple_speed
                str &= "|" & simple_min
                str &= "|" & simple_max
                str &= "|" & simple_angle
            End If
            Return str
        End Function
    End Structure

    ''' <summary>
    ''' Scale settings; x, y and z are in DIV_3D units (100 means 1.0). The constructor sets them to
    ''' DIV_3D and simple_max to 1000.
    ''' </summary>
    Public Structure stTYPE_SCALE
        Public scale_type As Integer
        Public chk_x As Boolean
        Public chk_y As Boolean
        Public chk_z As Boolean
        Public x As Single
        Public y As Single
        Public z As Single

        Public simple_type As Integer
        Public simple_turn As Boolean
        Public simple_speed As Single
        Public simple_size As Single
        Public simple_max As Single
        Public simple_min As Single

        ''' <summary>
        ''' Same layout rule as the other getString methods: the type number, then only the fields
        ''' its type uses.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            str &= scale_type
            If scale_type = 0 Then
                str &= "|" & getStringFromBoolean(chk_x)
                str &= "|" & getStringFromBoolean(chk_y)
                str &= "|" & getStringFromBoolean(chk_z)
                str &= "|" & x
                str &= "|" & y
                str &= "|" & z
            ElseIf scale_type = 1 Then
                str &= "|" & getStringFromBoolean(chk_x)
                str &= "|" & getStringFromBoolean(chk_y)
                str &= "|" & getStringFromBoolean(chk_z)
                str &= "|" & x
                str &= "|" & y
                str &= "|" & z
            ElseIf scale_type = 2 Then
                ' The order here is size, min, max, which differs from stTYPE_MOVE's size, max,
                ' min.
                str &= "|" & simple_type
                str &= "|" & getStringFromBoolean(simple_turn)
                str &= "|" & simple_speed
                str &= "|" & simple_size
                str &= "|" & simple_min
                str &= "|" & simple_max
            End If
            Return str
        End Function
    End Structure

    ''' <summary>
    ''' Colour action settings: the chk_ flags pick the channels and draw_color holds the colour,
    ''' which the constructor sets to opaque black.
    ''' </summary>
    Public Structure stTYPE_COLOR
        Public chk_a As Boolean
        Public chk_r As Boolean
        Public chk_g As Boolean
        Public chk_b As Boolean

        Public color_type As Integer
        Public draw_color As Color

        Public Function getString() As String
            Dim str As String = ""
            str &= color_type
            str &= "|" & getStringFromBoolean(chk_a)
            str &= "|" & getStringFromBoolean(chk_r)
            str &= "|" & getStringFromBoolean(chk_g)
            str &= "|" & getStringFromBoolean(chk_b)
            ' The colour is written as one signed ARGB integer from ToArgb, so opaque black is
            ' written as -16777216.
            str &= "|" & draw_color.ToArgb
            Return str
        End Function
    End Structure

    ''' <summary>
    ''' Visibility or memo action; all six fields are always written, whichever type is chosen.
    ''' </summary>
    Public Structure stTYPE_OTHER
        Public type As Integer '0:表示設定　1:メモ設定     
        Public visible As Integer '表示ON･OFF 
        Public memoType As Integer 'メモ上書き・追加
        Public memoIsTarget As Integer 'ON:その間のみ　OFF：メモ解除まで
        Public memo As String   '追加するメモ
        Public targetFrame As Integer 'OFFにする時

        ''' <summary>
        ''' The memo text is written in place as the fifth field, between memoIsTarget and
        ''' targetFrame.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            str &= type
            str &= "|" & visible
            str &= "|" & memoType
            str &= "|" & memoIsTarget
            str &= "|" & memo
            str &= "|" & targetFrame
            Return str
        End Function
    End Structure

    ''' <summary>
    ''' Pattern action; type 0 uses the play_ fields, 1 uses stop_action and 2 uses pattern_No.
    ''' </summary>
    Public Structure stTYPE_PATTERN
        Public type As Integer 'ANIME_PATTERN_PLAY                    
        Public play_startNo As Integer
        Public play_wait As Integer
        Public play_action As Integer
        Public stop_action As Integer
        Public pattern_No As Integer

        ''' <summary>
        ''' Not serialised by getString and not set by the stAnime constructor.
        ''' </summary>
        Public wait_count As Integer

        ''' <summary>
        ''' Always writes at least two fields: type 0 writes three after the type, types 1 and 2
        ''' write one, and any other type gets a literal 0 so the field count stays two.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            str &= type
            If type = 0 Then
                str &= "|" & play_startNo
                str &= "|" & play_wait
                str &= "|" & play_action
            ElseIf type = 1 Then
                str &= "|" & stop_action
            ElseIf type = 2 Then
                str &= "|" & pattern_No
            Else
                str &= "|0"
            End If
            Return str
        End Function
    End Structure

    ''' <summary>
    ''' Mouse-orbit action; the points are boxed Vector3 values in an untyped ArrayList.
    ''' </summary>
    Public Structure stTYPE_MOUSE
        Public orbit As ArrayList 'Vector3のリスト　Z成分はフレーム

        ''' <summary>
        ''' Writes each point as "X;Y;Z" and joins points with "|", so (1,2,3) then (4,5,6) gives
        ''' "1;2;3|4;5;6". An empty list gives an empty string.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            For i As Integer = 0 To orbit.Count - 1
                Dim n As Vector3
                Dim w As Object = orbit.Item(i)
                ' A Nothing slot is written as a zero vector rather than failing the CType cast.
                If w Is Nothing Then
                    n = New Vector3
                Else
                    n = CType(w, Vector3)
                End If
                str &= n.X & ";"
                str &= n.Y & ";"
                str &= n.Z
                ' The separator is placed only between points, so no trailing "|" appears.
                If i < orbit.Count - 1 Then
                    str &= "|"
                End If
            Next i
            Return str
        End Function

        Public Sub add(ByVal v As Vector3)
            orbit.Add(v)
        End Sub

        ''' <summary>
        ''' ArrayList.RemoveAt throws ArgumentOutOfRangeException for an index outside 0..Count-1,
        ''' and it shifts later points down by one.
        ''' </summary>
        Public Sub delete(ByVal id As Integer)
            orbit.RemoveAt(id)
        End Sub

        ''' <summary>
        ''' Gives the copy its own list, so adding or deleting points on the copy leaves the
        ''' original's list unchanged; the stored Vector3 items are boxed values that callers read
        ''' out by casting.
        ''' </summary>
        Public Function clone() As stTYPE_MOUSE
            Dim w As stTYPE_MOUSE
            w.orbit = CType(orbit.Clone(), ArrayList)
            Return w
        End Function
    End Structure

    ''' <summary>
    ''' Per-particle runtime record; stTYPE_PARTICLE holds an array of these sized by its init
    ''' method.
    ''' </summary>
    Public Structure stTYPE_PARTICLE_DATA
        'frame
        Public p_enable As Boolean
        Public p_pos As Vector3 'WXYZ
        Public p_pos_o As Vector3 'WXYZ 元データ
        Public p_pos_old As Vector3
        Public p_move_angle As Vector3
        Public p_angle As Vector3 'WXYZ
        Public p_scale As Vector3 'WXYZ
        Public p_R As Byte '色
        Public p_G As Byte
        Public p_B As Byte
        Public p_A As Byte '透明度
        Public p_speed As Single
        Public p_frame As Integer
        Public p_Gravity As Single

        ''' <summary>
        ''' Returns the slot to an unused state: disabled, zero position, angle and scale, opaque
        ''' white, and no speed, age or gravity.
        ''' </summary>
        Public Sub init()
            p_enable = False
            p_pos = mDX_Define.Vec000
            p_pos_o = mDX_Define.Vec000
            p_pos_old = mDX_Define.Vec000
            p_angle = mDX_Define.Vec000
            p_move_angle = mDX_Define.Vec000
            p_scale = mDX_Define.Vec000
            p_R = 255
            p_G = 255
            p_B = 255
            p_A = 255
            p_speed = 0.0
            p_frame = 0
            p_Gravity = 0.0
        End Sub
    End Structure

    ''' <summary>
    ''' Particle action settings, plus the runtime pool (p_data, rnd, counters) that the particle
    ''' routines fill during playback. Only the settings fields up to AngType are serialised by
    ''' getString.
    ''' </summary>
    Public Structure stTYPE_PARTICLE
        Public Particle_Type As Integer
        Public Seed As Integer 'ランダムのシード
        Public SeedReset_Frame As Integer 'ここフレーム後にリセット
        Public Angle As Single 
        Public Size As Single 
        Public Gravity As Single
        Public X As Single 'WAy
        Public Y As Single 'WAy
        Public Z As Single 'WAy
        Public Num As Integer 
        Public repop As Integer 
        Public Speed As Single
        Public UpDown As Single 
        Public Move_Angle As Integer 
        Public Move_bure As Single
        Public Freq As Single
        Public Time As Integer
        Public FadeIn As Integer
        Public FadeOut As Integer
        Public Zahyo_Type As Integer 'PARTS_IDO･PARTS_IDO_WORLD
        Public AngType As Integer
        ''' <summary>
        ''' Sized by init(num, seed); until init runs it is Nothing, and init_start checks for that.
        ''' </summary>
        Public p_data() As stTYPE_PARTICLE_DATA
        ''' <summary>
        ''' Seeded from Seed in init, so re-initialising with the same seed repeats the same random
        ''' sequence. init_start does not recreate it.
        ''' </summary>
        Public rnd As Random
        Public Seed_random As Integer
        Public w_FreqCount As Single

        Public PartsType As Integer
        ''' <summary>
        ''' use_count, time_count and init_f are zeroed by init_start at each playback reset.
        ''' </summary>
        Public use_count As Integer
        Public time_count As Integer
        Public init_f As Boolean

        ''' <summary>
        ''' Allocates num particle slots, resets them and the counters, then reseeds the generator.
        ''' ReDim p_data(num - 1) holds num elements, so num = 100 gives indices 0..99 and num = 0
        ''' gives an empty array.
        ''' </summary>
        Public Sub init(ByVal num As Integer, ByVal random_seed As Integer)
            ReDim p_data(num - 1)
            init_start()
            Me.Seed = random_seed
            ' Creating a new Random here restarts the sequence, so a later call with the same seed
            ' reproduces the same particles.
            rnd = New Random(Me.Seed)
            w_FreqCount = 0
        End Sub

        ''' <summary>
        ''' Resets every slot and the counters but keeps the array size, the seed and the generator.
        ''' init_anime calls this for every entry, whatever its act_type.
        ''' </summary>
        Public Sub init_start()
            ' A pool that was never sized by init stays Nothing, and only the counters are reset.
            If p_data Is Nothing = False Then
                For i As Integer = 0 To p_data.Length - 1
                    p_data(i).init()
                Next i
            End If
            use_count = 0
            time_count = 0
            init_f = False
        End Sub

        ''' <summary>
        ''' Writes the 21 settings fields in a fixed order, with no variation by Particle_Type.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            str &= Particle_Type
            str &= "|" & Seed
            str &= "|" & SeedReset_Frame
            str &= "|" & Angle
            str &= "|" & Size
            str &= "|" & Gravity
            str &= "|" & X
            str &= "|" & Y
            str &= "|" & Z
            str &= "|" & Num
            str &= "|" & repop
            str &= "|" & Speed
            str &= "|" & UpDown
            str &= "|" & Move_Angle
            str &= "|" & Move_bure
            str &= "|" & Freq
            str &= "|" & Time
            str &= "|" & FadeIn
            str &= "|" & FadeOut
            str &= "|" & Zahyo_Type
            str &= "|" & AngType
            Return str
        End Function

        ''' <summary>
        ''' Returns a copy of the structure. p_data is an array and rnd a Random, both reference
        ''' types, so the copy refers to the same pool and generator as the original.
        ''' </summary>
        Public Function clone() As stTYPE_PARTICLE
            Return Me
        End Function
    End Structure

    ''' <summary>
    ''' Four numeric shader parameters plus a flag. stTYPE_EFFECT keeps one set per shader family
    ''' and serialises only the set its shader uses.
    ''' </summary>
    Public Structure stParam
        Public p1 As Single '色
        Public p2 As Single ''灰色（色の差）
        Public p3 As Single ''色収差（色の差）
        Public p4 As Single ''収差　Saturates
        Public flag As Integer
        Sub New(ByVal w1 As Single, _
                ByVal w2 As Single, _
                ByVal w3 As Single, _
                ByVal w4 As Single, _
                ByVal wf As Integer)
            p1 = w1 '色
            p2 = w2 ''灰色（色の差）
            p3 = w3 ''色収差（色の差）
            p4 = w4 ''収差　Saturates
            flag = wf
        End Sub
    End Structure

    ''' <summary>
    ''' Effect action settings. shader_no selects both the shader and the parameter set, w_param
    ''' holds the values passed to the sprite shader, and w_enable controls whether
    ''' draw_screenEffect applies a screen-target entry.
    ''' </summary>
    Public Structure stTYPE_EFFECT
        Public shader_no As Integer
        Public target As Integer 'ANIME_EFFECT_TARGET_PARTS
        Public p_wave As stParam
        Public p_spiral As stParam
        Public p_mosaic As stParam
        Public p_distort As stParam
        ''' <summary>
        ''' Passed unchanged as ef_wspr.shader_param by draw_screenEffect; w_init zeroes it at each
        ''' playback reset.
        ''' </summary>
        Public w_param As Vector4
        Public w_enable As Boolean

        ''' <summary>
        ''' Chooses the parameter set by shader_no: 1 and 2 use wave, 3 and 4 mosaic, 5 spiral, 6
        ''' distort, and any other number falls back to wave. The output is then always seven
        ''' fields: shader_no|target|p1|p2|p3|p4|flag.
        ''' </summary>
        Public Function getString() As String
            Dim str As String = ""
            Dim w_p As stParam
            Select Case shader_no
                Case 1, 2
                    w_p = p_wave
                Case 5
                    w_p = p_spiral
                Case 3, 4
                    w_p = p_mosaic
                Case 6
                    w_p = p_distort
                Case Else
                    w_p = p_wave
            End Select

            str &= shader_no
            str &= "|" & target
            str &= "|" & w_p.p1
            str &= "|" & w_p.p2
            str &= "|" & w_p.p3
            str &= "|" & w_p.p4
            str &= "|" & w_p.flag
            Return str
        End Function

        ''' <summary>
        ''' Copies the shader choice and all four parameter sets; w is a fresh local structure, so
        ''' w_param and w_enable keep their defaults (zero vector, False).
        ''' </summary>
        Public Function clone() As stTYPE_EFFECT
            Dim w As stTYPE_EFFECT
            w.shader_no = shader_no
            w.target = target
            w.p_wave = p_wave
            w.p_spiral = p_spiral
            w.p_mosaic = p_mosaic
            w.p_distort = p_distort
            Return w
        End Function

        ''' <summary>
        ''' Clears the runtime shader values; init_anime calls it on every entry, so a screen effect
        ''' stays off until playback enables it again.
        ''' </summary>
        Public Sub w_init()
            w_param = New Vector4(0.0, 0.0, 0.0, 0.0)
            w_enable = False
        End Sub
    End Structure

    ''' <summary>
    ''' All animation entries. type1_target_id values are indices into this array, and AnimeAction
    ''' visits entries in index order within each frame.
    ''' </summary>
    Public anime() As stAnime
    ''' <summary>
    ''' Id-to-label tables for the editor's choice lists, filled by mAnime_init.
    ''' </summary>
    Public link_act As cLink
    Public link_startType1_SE As cLink
    Public link_tabType As cLink
    Public link_Anime_End As cLink
    ''' <summary>
    ''' Working copy of the parts for playback, built from data by init_anime; the act routines and
    ''' Render_Anime use this copy.
    ''' </summary>
    Public data_ani_draw() As stData
    ''' <summary>
    ''' Copy of drawPriority made by init_anime and passed to draw_parts together with
    ''' data_ani_draw.
    ''' </summary>
    Public drawPriority_ani() As Integer

    ''' <summary>
    ''' Builds the label tables and fills the per-kind combo boxes. It must run before any code uses
    ''' the link_* fields, which stay Nothing until then.
    ''' </summary>
    Public Sub mAnime_init()
        link_act = New cLink
        ' link_act and link_tabType register the same ten action ids, in different orders.
        link_act.add(ACT_MOVE, ACT_MOVE_STR, -1)
        link_act.add(ACT_ROTATE, ACT_ROTATE_STR, -1)
        link_act.add(ACT_SCALE, ACT_SCALE_STR, -1)
        link_act.add(ACT_COLOR, ACT_COLOR_STR, -1)
        link_act.add(ACT_OTHER, ACT_OTHER_STR, -1)
        link_act.add(ACT_PATTERN, ACT_PATTERN_STR, -1)
        link_act.add(ACT_MOVE2, ACT_MOVE2_STR, -1)
        link_act.add(ACT_MOUSE, ACT_MOUSE_STR, -1)
        link_act.add(ACT_PARTICLE, ACT_PARTICLE_STR, -1)
        link_act.add(ACT_EFFECT, ACT_EFFECT_STR, -1)

        link_startType1_SE = New cLink
        link_startType1_SE.add(START_TYPE1_S, START_TYPE1_S_STR, -1)
        link_startType1_SE.add(START_TYPE1_E, START_TYPE1_E_STR, -1)

        ' Each sub-form fills its own combo boxes; this call order does not depend on the link
        ' tables above.
        frmAnime_1_Move.mAnime_Move_setCmb()
        frmAnime_2_Rotate.mAnime_Rotate_setCmb()
        frmAnime_3_Scale.mAnime_Scale_setCmb()
        frmAnime_10_Other.mAnime_Other_setCmb()
        frmAnime_4_Pattern.mAnime_Pattern_setCmb()
        frmAnime_7_Mouse.mAnime_Mouse_setCmb()
        frmAnime_8_Particle.mAnime_Particle_setCmb()

        link_tabType = New cLink
        link_tabType.add(ACT_MOVE, ACT_MOVE_STR, -1)
        link_tabType.add(ACT_MOVE2, ACT_MOVE2_STR, -1)
        link_tabType.add(ACT_ROTATE, ACT_ROTATE_STR, -1)
        link_tabType.add(ACT_SCALE, ACT_SCALE_STR, -1)
        link_tabType.add(ACT_PATTERN, ACT_PATTERN_STR, -1)
        link_tabType.add(ACT_COLOR, ACT_COLOR_STR, -1)
        link_tabType.add(ACT_MOUSE, ACT_MOUSE_STR, -1)
        link_tabType.add(ACT_PARTICLE, ACT_PARTICLE_STR, -1)
        link_tabType.add(ACT_EFFECT, ACT_EFFECT_STR, -1)
        link_tabType.add(ACT_OTHER, ACT_OTHER_STR, -1)

        ' The end-behaviour table pairs the ANIME_END_* ids with their labels.
        link_Anime_End = New cLink
        link_Anime_End.add(ANIME_END_STOP, ANIME_END_STOP_STR, -1)
        link_Anime_End.add(ANIME_END_LOOP, ANIME_END_LOOP_STR, -1)
        link_Anime_End.add(ANIME_END_NONESTOP, ANIME_END_NONESTOP_STR, -1)
    End Sub

    ''' <summary>
    ''' Dropping the array makes every loop here that checks anime for Nothing skip its work.
    ''' </summary>
    Public Sub dispose_anime()
        anime = Nothing
    End Sub

    'サンプルを描画する
    Public Sub Render_Anime()
        ' Without a playback copy there is nothing to draw, so the view is only cleared and
        ' presented.
        If data_ani_draw Is Nothing Or drawPriority_ani Is Nothing Then
            DD.clear(backC)
            present_anime()
            Exit Sub
        End If
        Try

            ' n is the selected target part index, forced to -1 when no animation entry is
            ' selected; axes and frame are drawn only for n >= 0.
            Dim n As Integer = frmAnime.cmbTarget.SelectedIndex
            If frmAnime.listAnime.SelectedIndex < 0 Then n = -1
            ' The playback timer is stopped for the whole render so a tick cannot start another
            ' frame mid-scene; both normal exits turn it back on.
            setTimerEnable_Anime(False)

            'レンダリング開始
            If Not DD.Begin() Then
                setTimerEnable_Anime(True)
                Exit Sub

            End If

            ''パーツの描画
            If backClear_f Then DD.clear(backC)
            ' Parts go first, then the screen effects, which capture and redraw what has been
            ' drawn so far, so the effects also apply to the parts.
            draw_parts(data_ani_draw, drawPriority_ani, n)

            draw_screenEffect()

            ' Editing aids (axes, frame, target marker) are drawn only while playback is stopped
            ' and an entry is selected, so they never appear in a playing frame.
            If frmAnime.listAnime.SelectedIndex >= 0 AndAlso anime_state = ANIME_STOP Then
                If n >= 0 Then
                    Call draw_xyz(LineVisible, data_ani_draw(n))
                End If
                If n >= 0 Then
                    Call draw_waku(LineVisible, data_ani_draw(n))
                End If

                Dim nid As Integer = frmAnime.listAnime.SelectedIndex
                If nid >= 0 Then
                    drawMarker_Anime(anime(nid))
                End If
            End If
            ' The mouse-orbit and particle markers are drawn on every render; whether anything
            ' appears is up to those modules.
            frmAnime_7_Mouse.mMouse_draw_marker()
            frmAnime_8_Particle.mParticle_draw_maker()

            'サーフェス切り替え
            DD.EndScene()
            '表示
            present_anime()
            ' Re-enabled only after Present, so the next tick starts after this frame has been
            ' shown.
            setTimerEnable_Anime(True)

        Catch ex As Exception
            DD.EndSceneIfBegun()
            MsgBox("画面描画中にエラーが発生しました")
        End Try
    End Sub

    '------------------------------------------------------------
    'スクリーンエフェクトの描画
    '------------------------------------------------------------
    Private Sub draw_screenEffect()
        'ここはレンダリング中
        If anime Is Nothing = False Then
            ' Applies each enabled screen-target effect in anime() index order; each pass captures
            ' the result of the one before it, so effects stack.
            For i As Integer = 0 To anime.Length - 1
                With anime(i)
                    If .act_type = ACT_EFFECT Then
                        If .type_effect.target = ANIME_EFFECT_TARGET_SCREEN Then
                            If .type_effect.w_enable Then

                                ''現在の画面を一時保存
                                DD.dev.GetRenderTargetData(DD.dev.GetRenderTarget(0), ef_wSurfase)
                                ' GetRenderTargetData above copies the current render target into
                                ' the system-memory surface made by create_effect_surface; here
                                ' the copy is encoded as a BMP stream so a sprite can be built
                                ' from it.
                                ef_gs = SurfaceLoader.SaveToStream(ImageFileFormat.Bmp, ef_wSurfase)
                                ' The sprite reads the stream while it is constructed, and the
                                ' stream is closed and disposed right after.
                                ef_wspr = New cSprite(DD.dev, ef_gs)
                                ef_gs.Close()
                                ef_gs.Dispose()
                                ''エフェクトを描画
                                DD.clear(backC)
                                ' The screen was just cleared, so drawing the captured image
                                ' through the entry's shader across the whole screen replaces the
                                ' frame with its processed version.
                                ef_wspr.shader_no = .type_effect.shader_no
                                ef_wspr.shader_param = .type_effect.w_param
                                ' Drawn at (0,0) with size screenW by screenH in white, so the
                                ' captured colours pass through unchanged before shading.
                                ef_wspr.draw(0, 0, 0, New Size(screenW, screenH), 0, Color.White)
                                ' A new sprite is built and disposed for each enabled effect in
                                ' every frame.
                                ef_wspr.dispose()

                            End If
                        End If
                    End If
                End With
            Next i
        End If
    End Sub
    ''' <summary>
    ''' System-memory copy target for draw_screenEffect; it must exist and match the back buffer
    ''' before any screen effect runs.
    ''' </summary>
    Private ef_wSurfase As Surface
    Private ef_backs As Surface
    ''' <summary>
    ''' Recreates the capture surface to match the device's back buffer. Direct3D 9
    ''' GetRenderTargetData needs a system-memory surface of the same size and format, so this must
    ''' run again whenever the back buffer size or format changes.
    ''' </summary>
    Public Sub create_effect_surface()
        If (ef_wSurfase Is Nothing) = False Then
            ef_wSurfase.Dispose()
        End If
        ' Pool.SystemMemory is required for a GetRenderTargetData destination.
        With DD.dev.PresentationParameters
            ef_wSurfase = DD.dev.CreateOffscreenPlainSurface(
                .BackBufferWidth, .BackBufferHeight, .BackBufferFormat, Pool.SystemMemory)
        End With
    End Sub

    ''' <summary>
    ''' Holds the BMP stream only between the capture and the sprite build in draw_screenEffect.
    ''' </summary>
    Private ef_gs As GraphicsStream
    Private ef_wbmp As Bitmap
    Private ef_wspr As cSprite

    ''' <summary>
    ''' Draws a half-transparent preview of the selected entry's result on its part. Only the
    ''' override that matches act_type applies: the end position, angle or scale, or the particle
    ''' emit point. Nothing is drawn when the entry is none of these or, for 2D parts, when its chk
    ''' flags are off.
    ''' </summary>
    Public Sub drawMarker_Anime(ByRef ani As frmAnime_m.stAnime)

        ' For 3D parts this starts as the part's current model transform; fields the entry sets
        ' are overwritten and the rest are kept.
        Dim World As D3Trans
        Dim i As Integer = ani.parts_no

        ' wf stays True when no override applies, and then nothing is drawn.
        Dim wf As Boolean = True
        With data_ani_draw(ani.parts_no)
            Dim c As Color
            ' Alpha 128 makes the marker half transparent; the part's own colour is used when it
            ' has one, otherwise white.
            If .chkDrawColor Then
                c = Color.FromArgb(128, .DrawColor.R, .DrawColor.G, .DrawColor.B)
            Else
                c = Color.FromArgb(128, 255, 255, 255)
            End If

            Dim start As Point
            Dim outSize As Size
            Dim oy As Single

            ''ポリゴン以外
            If .PartsType = TYPE_PICTURE Or .PartsType = TYPE_TEXT Then
                ' A picture or text part without a sprite gets no marker.
                If .spr Is Nothing = False Then
                    start.X = .X
                    start.Y = .Y
                    .prepare_DrawSpr()
                    outSize = .getZoomSize()

                    ''移動
                    If ani.isMoveTypeTo() Then
                        ' 2D markers use only x and y, taken as absolute screen coordinates.
                        start.X = ani.type_move.x
                        start.Y = ani.type_move.y
                        ' The 2D marker needs the X or Y flag; only Z set, or no flag, leaves it
                        ' hidden.
                        If ani.type_move.chk_x Or ani.type_move.chk_y Then
                            wf = False
                        Else
                            wf = True
                        End If
                    End If

                    ''回転
                    If ani.isRotateTypeTo() Then
                        ' For 2D parts only the x angle is used, as the sprite rotation; when no
                        ' rotate entry applies, oy stays 0.
                        oy = ani.type_rotate.x
                        If ani.type_rotate.chk_x Then
                            wf = False
                        Else
                            wf = True
                        End If
                    End If

                    ''拡大・縮小
                    If ani.isScaleTypeTo() Then
                        ' The output size is derived from the bitmap's own width and height with
                        ' the entry's x and y scale, not from the current zoomed size.
                        outSize.Width = getZoomValue(.bmp.Width, ani.type_scale.x)
                        outSize.Height = getZoomValue(.bmp.Height, ani.type_scale.y)
                        If ani.type_scale.chk_x Or ani.type_scale.chk_y Then
                            wf = False
                        Else
                            wf = True
                        End If
                    End If

                    ''パーティクルの作動中は旧データ(data)を使用する
                    If ani.isParticle Then
                        start.X = ani.type_particle.X + data(i).X
                        start.Y = ani.type_particle.Y + data(i).Y
                        wf = False
                    End If

                    ' One draw call covers whichever single override applied above.
                    If wf = False Then
                        .spr.draw(start.X, start.Y, oy, outSize, .Filter, c)
                    End If
                End If
            ' 3D parts get a marker from any matching entry; unlike the 2D case, the chk flags are
            ' not consulted.
            ElseIf .PartsType = TYPE_3D Then
                ' Clearing depth first lets the marker show over parts that were already drawn in
                ' front of it.
                DD.clear_Zbuffer()
                World = .getTrans_ModelMesh()

                ''移動               
                If ani.isMoveTypeTo() Then
                    World.Pos.X = ani.type_move.x
                    World.Pos.Y = ani.type_move.y
                    World.Pos.Z = ani.type_move.z
                    wf = False
                End If

                ''回転
                If ani.isRotateTypeTo() Then
                    World.Angle.X = ani.type_rotate.x
                    World.Angle.Y = ani.type_rotate.y
                    World.Angle.Z = ani.type_rotate.z
                    wf = False
                End If

                ''拡大率
                If ani.isScaleTypeTo() Then
                    ' Dividing by DIV_3D turns editor units into world scale, so 50 becomes 0.5.
                    World.Scale.X = ani.type_scale.x / DIV_3D
                    World.Scale.Y = ani.type_scale.y / DIV_3D
                    World.Scale.Z = ani.type_scale.z / DIV_3D
                    wf = False
                End If

                ' The particle marker sits at anime_marker_pos plus the particle offset, replacing
                ' the model's own position.
                If ani.isParticle Then
                    World.Pos = anime_marker_pos
                    World.Pos.X += ani.type_particle.X
                    World.Pos.Y += ani.type_particle.Y
                    World.Pos.Z += ani.type_particle.Z
                    wf = False
                End If

                ''最後に描画
                If wf = False Then
                    ' A part can have a plate texture, a model, or both; each that exists is drawn
                    ' with the same transform.
                    If .plateTexture Is Nothing = False Then
                        .prepare_DrawPlateTexture()
                        .plateTexture.draw(DD.dev, World, c, .Filter, False)
                    End If
                    If .model Is Nothing = False Then
                        .model.Trans = World
                        .setMaterial()
                        .model.draw(DD, World, True)
                    End If
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Renders one playback frame with no selection, markers or screen effects and without
    ''' presenting it, so the result stays in the back buffer for the caller. The back buffer is
    ''' always cleared, regardless of backClear_f.
    ''' </summary>
    Public Sub Render_Anime_Save()
        ' Unlike Render_Anime, this path also pumps the message queue with DoEvents before
        ' returning.
        If data_ani_draw Is Nothing Or drawPriority_ani Is Nothing Then
            DD.clear(backC)
            present_anime()
            Application.DoEvents()
            Exit Sub
        End If
        Try


            'レンダリング開始
            If Not DD.Begin() Then
                Exit Sub
            End If
            DD.clear(backC)
            ' Passing -1 draws the parts with no target part selected.
            draw_parts(data_ani_draw, drawPriority_ani, -1)
            DD.EndScene()
        Catch ex As Exception
            DD.EndSceneIfBegun()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the back buffer in the preview picture box; any exception from Present is swallowed,
    ''' so a failed present only skips that frame.
    ''' </summary>
    Private Sub present_anime()
        Try
            DD.dev.Present(frmAnime.picMain_Anime.Handle)
        Catch ex As Exception
            ''エラー無視
        End Try
    End Sub

    Public Function getSave() As String
        Dim str As String = ""

        If anime Is Nothing = False Then
            For i As Integer = 0 To anime.Length - 1
                str &= anime(i).parts_no
                str &= anime(i).act_type
            Next i
        End If

        getSave = str
    End Function

    Public Sub load(ByRef dat As String, ByVal start As Integer)

    End Sub

    ''' <summary>
    ''' Resets playback to frame zero: rebuilds the working parts from data, copies the draw order,
    ''' and clears every entry's work fields, so every replay starts from the same state.
    ''' </summary>
    Public Sub init_anime()
        ''data_ani_draw()へのコピー
        ReDim data_ani_draw(data.Length - 1)
        ' clone(True) gives each playback part its own copy, so playback changes to data_ani_draw
        ' leave the editor's data alone.
        For i As Integer = 0 To data.Length - 1
            ' particle_f starts False for every part and is set back to True below only for parts
            ' targeted by a particle entry.
            data_ani_draw(i) = data(i).clone(True) : data_ani_draw(i).particle_f = False
            ' Sprite shaders start off (0), so an effect shows only after playback sets it again.
            If data_ani_draw(i).spr Is Nothing = False Then data_ani_draw(i).spr.shader_no = 0
        Next i
        ' Array lengths come from data and drawPriority, so both must be built before this runs.
        ReDim drawPriority_ani(drawPriority.Length - 1)
        For i As Integer = 0 To drawPriority.Length - 1
            drawPriority_ani(i) = drawPriority(i)
        Next i

        ''状態の初期化
        If anime Is Nothing = False Then
            ' Every work counter goes back to zero, including w_startedFrame, so checkStart and
            ' checkEnd see a fresh timeline.
            For i As Integer = 0 To anime.Length - 1
                With anime(i)
                    .w_simple_sng = 0.0
                    .w_simple_int = 0
                    .w_simple_bln = False
                    .w_count = 0
                    .w_x = 0.0
                    .w_y = 0.0
                    .w_z = 0.0
                    .w_a = 0.0
                    .w_r = 0.0
                    .w_g = 0.0
                    .w_b = 0.0
                    .w_quit_count = 0
                    .w_startedFrame = 0
                    .state = 0
                    ' This must run after the data_ani_draw rebuild above, or the flag would be
                    ' overwritten; parts_no must be a valid index into data_ani_draw.
                    If .act_type = ACT_PARTICLE Then
                        data_ani_draw(.parts_no).particle_f = True
                    End If
                    ' The particle pool is reset for every entry, particle or not, keeping its
                    ' size and seed.
                    .type_particle.init_start()

                    .type_effect.w_init()

                    .w_memo = ""
                    .w_memo_f = False ''現在の存在時間でメモを変更していれば記録する
                End With
            Next i
        End If

        ' The next Render_Anime clears the back buffer again.
        backClear_f = True
    End Sub

    ''' <summary>
    ''' Rebuilds the state at a given frame by resetting and replaying frames 1 through frame in
    ''' order; replaying is needed because each frame's result depends on work fields carried over
    ''' from earlier frames. The parameter shadows the module-level frame.
    ''' </summary>
    Public Sub createFrame(ByVal frame As Integer)
        If anime Is Nothing Then Exit Sub

        ' The timer is held off during the replay so no tick can advance playback midway.
        frmAnime.tickAnime.Enabled = False

        ''状態の初期化
        init_anime()

        ' The outer loop runs over frames and the inner loop over entries, so every entry sees
        ' frame f before any entry sees frame f+1, matching how nextFrame steps.
        For f As Integer = 1 To frame
            For i As Integer = 0 To anime.Length - 1
                AnimeAction(anime(i), f)
            Next i
        Next f
        frmAnime.tickAnime.Enabled = True
    End Sub

    ''' <summary>
    ''' Advances playback by one step, running every entry once for the module-level frame; unlike
    ''' createFrame, it does not reset state first.
    ''' </summary>
    Public Sub nextFrame()
        If anime Is Nothing Then Exit Sub

        init_frameStart()
        For i As Integer = 0 To anime.Length - 1
            ' Each entry is passed ByRef, so its work fields are updated in place in the anime
            ' array.
            AnimeAction(anime(i), frame)
        Next i
    End Sub

    Public Sub init_frameStart()
    End Sub

    ''' <summary>
    ''' Runs one entry for one frame. Once checkStart holds, w_count rises every frame; while
    ''' checkEnd also holds, the action for act_type runs, and after that w_quit_count rises
    ''' instead.
    ''' </summary>
    Public Sub AnimeAction(ByRef ani As stAnime, ByVal f As Integer)
        If checkStart(ani, f) Then
            ' This increment happens before checkEnd, so an entry that has ended keeps counting
            ' here as well as in w_quit_count.
            ani.w_count += 1
            ' w_startedFrame keeps the first start frame; later frames leave it unchanged because
            ' it is no longer 0.
            If ani.w_startedFrame = 0 Then
                ani.w_startedFrame = f
            End If

            If checkEnd(ani, f) Then


                ''パーティクル初期化
                frmAnime_8_Particle.mParticle_SeedReset(ani, f)

                ' Any act_type outside the listed ids does nothing, though its counters still
                ' advance.
                Select Case ani.act_type
                    Case ACT_MOVE, ACT_MOVE2
                        actMove(ani)
                    Case ACT_ROTATE
                        actRotate(ani)
                    Case ACT_SCALE
                        actScale(ani)
                    Case ACT_PATTERN
                        actPattern(ani)
                    Case ACT_COLOR
                        actColor(ani)
                    Case ACT_MOUSE
                        actMouse(ani)
                    Case ACT_OTHER
                        actOther(ani)
                    Case ACT_PARTICLE
                        actParticle(ani)
                    Case ACT_EFFECT
                        actEffect(ani)
                End Select

            Else
                ' w_quit_count feeds the START_TYPE1_E test in checkStart for entries that follow
                ' this one.
                ani.w_quit_count += 1
            End If
        End If


    End Sub

    ''' <summary>
    ''' START_TYPE_0 starts at an absolute frame; START_TYPE_1 starts relative to another entry's
    ''' counters, so a chain of dependent entries runs from what its targets did.
    ''' </summary>
    Public Function checkStart(ByRef ani As stAnime, ByVal f As Integer) As Boolean
        Dim tf As Boolean = False
        ' Frame f and every later frame pass this check; ending is left to checkEnd.
        If ani.startType = START_TYPE_0 Then
            If f >= ani.type0_StartFrame Then tf = True

        ElseIf ani.startType = START_TYPE_1 Then   'パーツへについて（開始・終了後）
            ' A negative target id disables the entry; no other check is made on the index before
            ' anime(id) is read.
            Dim id As Integer = ani.type1_target_id
            If id < 0 Then
                tf = False : Return tf
            End If
            ' S: starts once the target has been counted more than StartFrame times, so StartFrame
            ' 2 starts on the target's third active frame. A target later in the array has not
            ' been counted for this frame yet, so it starts one frame later.
            If ani.type1_SE = START_TYPE1_S Then
                If anime(id).w_count > ani.type0_StartFrame Then tf = True

                '' S（前）にアクションしていれば開始
            ElseIf ani.type1_SE = START_TYPE1_E Then ''
                ' E: starts once the target has spent at least StartFrame frames after its end;
                ' with StartFrame 0 the entry starts together with its target.
                If anime(id).w_quit_count >= ani.type0_StartFrame Then
                    tf = True
                End If
            End If

        End If


        Return tf
    End Function

    ''' <summary>
    ''' Says whether a started entry is still inside its active span. An ActFrame of 0 means it
    ''' never ends; otherwise the end is counted from its own start or from its target's.
    ''' </summary>
    Public Function checkEnd(ByRef ani As stAnime, ByVal f As Integer) As Boolean
        Dim tf As Boolean = False

        If ani.startType = START_TYPE_0 Then
            '' E（後）にアクションが完了していれば終了
            If ani.type0_ActFrame = 0 Then
                tf = True
            Else
                ' Active for frames StartFrame through StartFrame+ActFrame-1, so StartFrame 2 with
                ' ActFrame 10 runs frames 2 to 11.
                If f < ani.type0_StartFrame + ani.type0_ActFrame Then
                    tf = True
                End If
            End If
        ElseIf ani.startType = START_TYPE_1 Then
            Dim id As Integer = ani.type1_target_id
            ' A negative target id again means False, matching checkStart.
            If id < 0 Then
                tf = False : Return tf
            End If
            If ani.type1_SE = START_TYPE1_S Then
                ''開始SからEまでの間

                If ani.type0_ActFrame = 0 Then
                    tf = True
                Else
                    ' Counted from the target's first frame and inclusive: target started at frame
                    ' 5 with ActFrame 3 gives frames up to and including 8.
                    If f <= anime(id).w_startedFrame + ani.type0_ActFrame Then
                        tf = True
                    End If
                End If

            ElseIf ani.type1_SE = START_TYPE1_E Then
                ''基準アクションの終了後からframeまで
                If ani.getActFrame() = 0 Then
                    ' ActFrame 0 means it never ends, the same as the START_TYPE_0 case.
                    tf = True
                Else
                    ' Runs until the target's start plus its ActFrame plus this entry's ActFrame,
                    ' not inclusive: target started at 5 with ActFrame 10, own ActFrame 4, means
                    ' active while f < 19.
                    If f < anime(id).w_startedFrame + anime(id).getActFrame() _
                                + ani.type0_ActFrame Then
                        tf = True
                    End If
                End If
            End If
        End If
        Return tf
    End Function

    Public Sub anime_pos_load(ByRef _ani() As stAnime)
        If _ani Is Nothing Then Exit Sub
        For i As Integer = 0 To _ani.Length - 1
            Dim w As stAnime = _ani(i)
        Next i

    End Sub

    ''' <summary>
    ''' Both output routines open their dialog modally and return when it closes.
    ''' </summary>
    Public Sub anime_output_sprite()
        frmAnimeOutSprite.ShowDialog()
    End Sub
    Public Sub anime_output_gif()
        frmAnimeOutGif.ShowDialog()
    End Sub
End Module
