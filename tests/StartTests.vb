''' <summary>
''' Checks what start-up leaves behind: a Default profile listed first whose first step is a left
''' click, port COM7 saved, three of four units shown, and no errors.
''' </summary>
<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub Start_CreatesDefaultProfileAndCountsThreeUnits()
        Assert.True(File.Exists(Folder & "userProfile/Default.profile"))
        Assert.Equal("Default", FirstListed)
        Assert.Equal("MOUSE_LEFT", FirstStepKey)
        Assert.Equal("COM7", File.ReadAllText(Folder & "com.txt"))
        Assert.Equal({True, True, True, False}, UnitsShown)
        Assert.False(Ui(Function() Form.Link_status_msg.Visible))
        Assert.Empty(Errors)
    End Sub
End Class
