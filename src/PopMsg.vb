''' <summary>
''' Shows Module1.檔案錯誤訊息 when the file code set it, else FrmMain.Msg, and closes on OK.
''' </summary>
Public Class PopMsg

    Protected Overridable Function 取得訊息() As String
        If 檔案錯誤訊息 <> "" Then Return 檔案錯誤訊息
        Return FrmMain.Msg
    End Function

    Private Sub PopMsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtMsg.Text = 取得訊息()
    End Sub

    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp
        Me.Close()
    End Sub
End Class
