Imports Microsoft.DirectX.DirectInput


    ''' <summary>
    ''' Key_OFF is 0 and Key_ON is 1, so a new or unset eSW value reads as Key_OFF.
    ''' </summary>
    Public Enum eSW As Integer
        Key_OFF
        Key_ON
    End Enum
    ''' <summary>
    ''' None is 0 and the rest follow as 1 to 7, so reordering changes stored values.
    ''' </summary>
    Public Enum eModelType As Integer
        None = 0
        BillBord
        X
        Mesh
        TEXT
        Template
        TempEX
        Another
    End Enum
    ''' <summary>
    ''' OK is 0, so a field of this type that was never assigned reads as OK rather than Wait.
    ''' </summary>
    Public Enum eState As Integer
        OK
        NG
        Cancel
        Wait
    End Enum
    ''' <summary>
    ''' The values are LU 0, LD 1, RU 2 and RD 3, in declaration order.
    ''' </summary>
    Public Enum eTEXT_Pos As Integer
        LU
        LD
        RU
        RD
    End Enum
    ''' <summary>
    ''' DLRU is the only member and has the value 0, so every default eAniDirection equals DLRU.
    ''' </summary>
    Public Enum eAniDirection As Integer
        DLRU
    End Enum
   
    ''' <summary>
    ''' Here Mesh is 1, but eModelType.Mesh is 3, so the two enums cannot be converted into each
    ''' other by their numeric values.
    ''' </summary>
    Public Enum ePlayerModelType As Integer
        Sprite
        Mesh
    End Enum
    ''' <summary>
    ''' In a new instance Str is Nothing rather than an empty string, and X and Y are 0.
    ''' </summary>
    Public Structure stTEXT
        Dim Str As String
        Dim X As Integer
        Dim Y As Integer
    End Structure
    ''' <summary>
    ''' A handler with no arguments, kept in stJoyToEvent and stKeyToEvent.
    ''' </summary>
    Public Delegate Sub DIN_Delegade()
    ''' <summary>
    ''' Ev is Nothing until it is assigned, and calling a Nothing delegate throws
    ''' NullReferenceException. Both state fields start as eKeyState.None.
    ''' </summary>
    Public Structure stJoyToEvent
        Public Ev As DIN_Delegade
        Public StateNow As eKeyState
        Public State As eKeyState
    End Structure
    ''' <summary>
    ''' In a new instance the three modifier flags are False and both state fields are None.
    ''' </summary>
    Public Structure stKeyToEvent
        Public Ev As DIN_Delegade
        Public Ctrl As Boolean
        Public Alt As Boolean
        Public Shift As Boolean
        Public StateNow As eKeyState
        Public State As eKeyState
    End Structure
   
    ''' <summary>
    ''' NONE is 0, so an unset eKEYS value means no key.
    ''' </summary>
    Public Enum eKEYS As Byte
        NONE
        LEFT
        UP
        RIGHT
        DOWN
        Z
        X
        C
        V
        S
        L
        L1
        L2
        R1
        R2

        ''' <summary>
        ''' Numbering continues across the blank line, so RotXp is 15 and RotYm is 18.
        ''' </summary>
        RotXp
        RotXm
        RotYp
        RotYm
    End Enum
    ''' <summary>
    ''' None is 0, so an unset state means no key activity.
    ''' </summary>
    Public Enum eKeyState As Byte
        None
        Down
        Press
        Pull
        ''' <summary>
        ''' KeyON is 4 and KeyOFF is 5, while eSW.Key_ON is 1 and Key_OFF is 0, so the two enums do
        ''' not share numeric values.
        ''' </summary>
        KeyON
        KeyOFF
    End Enum
    Public Structure stKeyState
        Dim State As eKeyState
        Dim Enable As Boolean
        ''' <summary>
        ''' Address starts as IntPtr.Zero.
        ''' </summary>
        Dim Address As System.IntPtr
    End Structure
    Public Structure stInputDevice
        Dim Number As Integer
        Dim InstanceName As String
        Dim ProductName As String
    End Structure
    ''' <summary>
    ''' Values are positional: Msg is 0 and JMP 7, STATUS_MAX 8, and txtFPS continues at 9;
    ''' inserting a member shifts every later value.
    ''' </summary>
    Public Enum eSTATUS As Byte
        Msg
        Msg2
        Msg3
        stATK
        stDEF
        stSPD
        stMAG
        JMP

        STATUS_MAX
        txtFPS
        txtFPS_NotDraw
        txtFPS_Key
        txtKeyBord
        txtJoyKey
        txtPlayerX
        txtPlayerY
        txtPlayerZ
        txtTargetX
        txtTargetY
        txtTargetZ
        txtCamPosX
        txtCamPosY
        txtCamPosZ
        txtCamRotX
        txtCamRotY
        txtCamRotZ

        ''' <summary>
        ''' Numbering continues across the blank line, so txtMoveSpeed is 26.
        ''' </summary>
        txtMoveSpeed
        sysCPU
        sysMEMORY
        sysMEMORY_GPU
        Yobi1
        Yobi2
        Yobi3
        Yobi4
        ''' <summary>
        ''' Counting from txtFPS at 9, TEXT_MAX comes out as 34, well inside the Byte range of this
        ''' enum.
        ''' </summary>
        TEXT_MAX
      
    End Enum
  
   
    Public Structure stMOVE_F
        Dim L As Boolean
        Dim R As Boolean
        Dim U As Boolean
        Dim D As Boolean
    End Structure
    Public Structure stMove_Angle
        Dim Direction As Single
        Dim Speed As Single
    End Structure

    Public Structure stPlayer_Data
        Dim Number As Integer
        Dim NumberBB As Integer
        Dim Target As Integer
        Dim Length_Target As Single
        Dim Length_0F As Single
        Dim Height_Ground As Single
        ''' <summary>
        ''' ModelType defaults to Sprite, the 0 member.
        ''' </summary>
        Dim ModelType As ePlayerModelType
    End Structure
    Public Structure stMode
        Dim Move_Type As Integer
        Dim Shot As Integer
        Dim MoveSpeed As Integer
    End Structure

    Public Structure stPlayMode
        Dim Playing As Boolean
        Dim Position As Integer
    End Structure

    ''' <summary>
    ''' p1 to p8 are Object, so value types stored there are boxed; A, R, G, B hold the color as
    ''' bytes.
    ''' </summary>
    Public Structure stMeshParam
        ''' <summary>
        ''' Each of the eight slots starts as Nothing until a value is stored in it.
        ''' </summary>
        Public p1 As Object
        Public p2 As Object
        Public p3 As Object
        Public p4 As Object
        Public p5 As Object
        Public p6 As Object
        Public p7 As Object
        Public p8 As Object
        Public A As Byte
        Public R As Byte
        Public G As Byte
        Public B As Byte
    End Structure


    Public Structure stAnimation
        Dim X As Integer
        Dim Y As Integer
        Dim Num As System.Drawing.Point
        Dim Div As System.Drawing.Size
        Dim Pattern As mAnimation.eAniPattern
        ''' <summary>
        ''' Pat is Nothing until the array is allocated, so indexing it before that throws.
        ''' </summary>
        Dim Pat() As System.Drawing.Point
        Dim Frame As Single
        Dim Frame_Add As Single
        Dim Enable As Boolean
        Dim stDirection As stAniDirection
    End Structure

    Public Structure stDiv
        Dim X As Integer
        Dim Y As Integer
    End Structure
    Public Structure stHIT
        ''' <summary>
        ''' Type defaults to Normal and Length to 0.
        ''' </summary>
        Dim Type As eHIT_TYPE
        Dim Length As Single
    End Structure

    Public Structure stEventCounter
        ''' <summary>
        ''' Both arrays start as Nothing and must be allocated before use. Cnt holds values 0 to
        ''' 255, and under VB's default overflow checking, adding past 255 throws OverflowException.
        ''' </summary>
        Public Cnt() As Byte
        Public CntEX() As Integer
    End Structure

    Public Enum eHIT_TYPE As Integer
        Normal
        Sphere
        Cube
        Elipse
    End Enum
    Public Enum eCompare As Byte
        ''' <summary>
        ''' The values run from More at 0 through NotEqual at 5.
        ''' </summary>
        More
        MoreThen
        Less
        LessThen
        Equal
        NotEqual
    End Enum
    ''' <summary>
    ''' Each direction field is a Byte from 0 to 255, and all four start at 0.
    ''' </summary>
    Public Structure stAniDirection
        Dim L As Byte
        Dim R As Byte
        Dim U As Byte
        Dim D As Byte
    End Structure
