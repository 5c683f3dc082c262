<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub Start_CreatesDefaultProfileAndCountsThreeUnits()
        Assert.True(File.Exists(Folder & "userProfile/Default.profile"))
        Assert.Equal("Default", AL頁籤列表(0))
        Dim firstStep As my巨集 = profileButton1內容(0)
        Assert.Equal("MOUSE_LEFT", firstStep.按鍵文字)
        Assert.Equal("COM7", File.ReadAllText(Folder & "com.txt"))
        Assert.True(Until(Function() Ui(Function() Form.ic_3P.Visible And Not Form.ic_4P.Visible)))
        Assert.False(Ui(Function() Form.Link_status_msg.Visible))
        Assert.Empty(Errors)
    End Sub
End Class
