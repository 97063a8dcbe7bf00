''' <summary>
''' A simple report window: setMsg puts the given title in the caption and the text in txtMsg.
''' </summary>
Public Class frmMsg

#Region "Load"

    Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

#End Region

#Region "メッセージの設定"

    Public Sub setMsg(ByVal title As String, ByVal msg As String)
        Me.Text = title
        txtMsg.Text = msg

    End Sub

#End Region

End Class
