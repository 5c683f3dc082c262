''' <summary>The window: moving, minimizing, help and closing.</summary>
<Collection("Program")>
Public Class WindowTests
    Inherits ProgramTest

    <Fact>
    Public Sub Panel1_DragMovesTheWindow()
        ' Restored by the last line so later tests find the window where it was.
        Dim before As Point = Ui(Function() Form.Location)
        PointAt(Form.Panel1, 20, 10)
        ' Drags 40 right and 30 down from the point PointAt chose, so the window should end at the
        ' old location plus (40, 30).
        XDo("mousedown 1 sleep 0.1 mousemove_relative 40 30 sleep 0.1 mouseup 1")
        Settle(300)
        Assert.Equal(New Point(before.X + 40, before.Y + 30), Ui(Function() Form.Location))
        Ui(Sub() Form.Location = before)
    End Sub

    <Fact>
    Public Sub Help_HandsTheSupportAddressAndHyperlinkToExplorer()
        Dim browser As String = Folder & "browser.sh", opened As String = Folder & "browser.log"
        ' The script appends each call's arguments as one line to browser.log, so with BROWSER set
        ' to it, each URL the program opens is recorded there.
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & browser).WaitForExit()
        File.Delete(opened)
        File.WriteAllText(Folder & "Hyperlink.txt", "https://manual.example/guide")
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Raise(Form.btn問號, "MouseUp", Mouse(5, 5))
        Assert.True(Until(Function() File.Exists(opened) AndAlso File.ReadAllLines(opened).Length = 2))
        ' Sorted so the check holds in whichever order the two URLs were opened.
        Assert.Equal({"https://manual.example/guide", "https://www.vendor.example/Gaming-Gear/Liberator-GP10/support"}, File.ReadAllLines(opened).OrderBy(Function(l) l))
        Environment.SetEnvironmentVariable("BROWSER", Nothing)
        File.Delete(Folder & "Hyperlink.txt")
    End Sub

    <Fact>
    Public Sub BtnX_ClosesTheProgram()
        ' Each start writes a line ending in "Start the system" to today's log, so a rise in that
        ' count shows the second instance is up.
        Dim log As String = Folder & "log/" & Now.ToString("yyyyMMdd") & ".log"
        Dim starts As Func(Of Integer) = Function() File.ReadAllLines(log).Count(Function(l) l.EndsWith("Start the system"))
        Dim before As Integer = starts()
        Dim second As Process = Process.Start(New ProcessStartInfo("mono", "FensaNex.exe") With {.WorkingDirectory = Folder, .UseShellExecute = False})
        Assert.True(Until(Function() starts() > before, 30))
        Thread.Sleep(2000)
        RealClick(Form.btnX, 10, 10)
        ' The test passes only if the click ends the second process within ten seconds while this
        ' form stays undisposed.
        Assert.True(second.WaitForExit(10000))
        Assert.False(Ui(Function() Form.IsDisposed))
    End Sub
End Class
