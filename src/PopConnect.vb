''' <summary>
''' Shows FrmMain.Msg, or the connection status text when no message was set.
''' </summary>
Public Class PopConnect
    Inherits PopMsg

    Protected Overrides Function 取得訊息() As String
        Dim s As String = MyBase.取得訊息()
        If s = "" Then s = FrmMain.Link_status_msg.Text
        Return s
    End Function
End Class
