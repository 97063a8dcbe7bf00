' Declares an empty key-event module and a parameterless Sub delegate type.
Option Strict On
Option Explicit On


Module _com_KeyEvent

#Region "キーイベント登録"

   
   
#End Region

    
End Module

    Friend Delegate Sub mKeyEvent_Delegate()
