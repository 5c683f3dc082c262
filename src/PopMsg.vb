''' <summary>
''' Shows Module1.msg1 when the file code set it, else FrmMain.Msg, and closes on OK.
''' </summary>
Public Class PopMsg

    Protected Overridable Function 取得訊息() As String
        If msg1 <> "" Then Return msg1
        Return FrmMain.Msg
    End Function

    Private Sub PopMsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtMsg.Text = 取得訊息()
    End Sub

    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp
        Me.Close()
    End Sub
End Class
