'イベントサブルーチンの番号
Module mActionKey_sub
#Region "角度"
    ''' <summary>
    ''' These handlers have empty bodies, so binding a key to any of them changes nothing.
    ''' </summary>
    Public Sub Camera_Angle_Add_X()
    End Sub
    ''' <summary>
    ''' Each handler takes no arguments and returns nothing, so any of them fits a parameterless Sub
    ''' delegate through AddressOf.
    ''' </summary>
    Public Sub Camera_Angle_Sub_X()
    End Sub
    Public Sub Camera_Angle_Add_Y()
    End Sub
    Public Sub Camera_Angle_Sub_Y()
    End Sub
    Public Sub Model_Angle_Add_X()
    End Sub
    Public Sub Model_Angle_Add_Y()
    End Sub
    Public Sub Model_Angle_Add_Z()
    End Sub
    Public Sub Model_Angle_Sub_X()
    End Sub
    Public Sub Model_Angle_Sub_Y()
    End Sub
    Public Sub Model_Angle_Sub_Z()
    End Sub
#End Region

#Region "位置"
    ''' <summary>
    ''' Like the angle handlers, these position handlers read and write no state, so their call
    ''' order and repeat calls make no difference.
    ''' </summary>
    Public Sub Model_Pos_Add_X()
    End Sub
    Public Sub Model_Pos_Add_Y()
    End Sub
    Public Sub Model_Pos_Add_Z()
    End Sub
    Public Sub Model_Pos_Sub_X()
    End Sub
    Public Sub Model_Pos_Sub_Y()
    End Sub
    Public Sub Model_Pos_Sub_Z()
    End Sub
#End Region

#Region "移動経路"
    ''' <summary>
    ''' The module declares no fields, so nothing carries over between calls to any handler here.
    ''' </summary>
    Public Sub Move_Event()
    End Sub
#End Region
End Module
