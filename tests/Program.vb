''' <summary>
''' Starts the program once for all tests as its own Main does, the default FrmMain instance on a
''' UI thread of its own, after the device stand-in has come up with three units.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public Sub New()
        For Each f As String In Directory.GetFiles(Folder & "userProfile")
            File.Delete(f)
        Next
        For Each f As String In {"com.txt", "Hyperlink.txt"}
            File.Delete(Folder & f)
        Next
        Shipped = File.ReadAllLines(Folder & "Profile_name.txt")
        StartDevice(3)
        StartProgram()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Any dialog a failed test left open is closed first; the device goes once the program has.
        Ui(Sub()
               For Each open As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Form).ToList()
                   open.Close()
               Next
               Application.ExitThread()
           End Sub)
        UiThread.Join(10000)
        StopDevice()
    End Sub
End Class

''' <summary>A test of the running program; it begins once the handler that the test before it
''' raised without waiting has ended.</summary>
Public MustInherit Class ProgramTest
    Protected Sub New()
        Finished()
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

''' <summary>
''' Drives the running program as a user does: its controls' own events are raised on its UI
''' thread, dialogs are answered, the device stand-in is started and stopped.
''' </summary>
Friend Module Program
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public Form As FrmMain
    ''' <summary>What the window showed once started: the first listed profile and its first step.</summary>
    Public FirstListed, FirstStepKey As String
    Public UnitsShown As Boolean()
    ''' <summary>The profile of each unit as Profile_name.txt ships with the program.</summary>
    Public Shipped As String()
    Public ReadOnly Errors As New List(Of Exception)
    Public UiThread As Thread
    Private device As Process
    Private ReadOnly deviceLines As New List(Of String)

    Public Sub StartProgram()
        Dim shown As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                 AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception)
                                 Form = Global.FensaNex.My.MyProject.Forms.FrmMain
                                 AddHandler Form.Shown, Sub() shown.Set()
                                 Application.Run(Form)
                             End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Assert.True(shown.WaitOne(60000), "the main window did not show")
        Thread.Sleep(500)
        FirstListed = Ui(Function() CStr(AL頁籤列表(0)))
        FirstStepKey = StepOf(profileButton1內容, 0).按鍵文字
        Answered(3)
        UnitsShown = Ui(Function() New Boolean() {Form.ic_1P.Visible, Form.ic_2P.Visible, Form.ic_3P.Visible, Form.ic_4P.Visible})
    End Sub

    Public Sub Ui(ByVal action As Action)
        Form.Invoke(action)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    ''' <summary>What tells when the handler last raised without wait has returned.</summary>
    Public Opened As IAsyncResult

    ''' <summary>Under Mono a handler whose dialog was answered must end before the next event is
    ''' raised: a dialog opened meanwhile inside its modal loop keeps that loop from ending.</summary>
    Public Function Finished() As Boolean
        Return Opened Is Nothing OrElse Opened.AsyncWaitHandle.WaitOne(10000)
    End Function

    ''' <summary>Raises the event On&lt;name&gt; of a control, a timer or a form on the UI thread.</summary>
    Public Sub Raise(ByVal target As Object, ByVal name As String, Optional ByVal e As EventArgs = Nothing, Optional ByVal wait As Boolean = True)
        Dim method As MethodInfo = target.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim run As Action = Sub() method.Invoke(target, New Object() {If(e, EventArgs.Empty)})
        If wait Then Form.Invoke(run) Else Opened = Form.BeginInvoke(run)
    End Sub

    Public Function Mouse(ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left, Optional ByVal delta As Integer = 0) As MouseEventArgs
        Return New MouseEventArgs(button, 1, x, y, delta)
    End Function

    ''' <summary>A click as the control receives it: MouseDown, Click, MouseUp.</summary>
    Public Sub Click(ByVal target As Control, Optional ByVal x As Integer = 5, Optional ByVal y As Integer = 5, Optional ByVal wait As Boolean = True)
        Raise(target, "MouseDown", Mouse(x, y))
        Raise(target, "Click", Mouse(x, y))
        Raise(target, "MouseUp", Mouse(x, y), wait)
    End Sub

    Public Sub Key(ByVal target As Control, ByVal k As Keys, Optional ByVal wait As Boolean = True)
        Raise(target, "KeyDown", New KeyEventArgs(k))
        Raise(target, "KeyUp", New KeyEventArgs(k), wait)
    End Sub

    ''' <summary>A private field of the main window, or of the given form.</summary>
    Public Function Field(ByVal name As String, Optional ByVal owner As Form = Nothing) As Object
        owner = If(owner, Form)
        Return Ui(Function() owner.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner))
    End Function

    Public Sub SetField(ByVal name As String, ByVal value As Object)
        Ui(Sub() GetType(FrmMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Form, value))
    End Sub

    ''' <summary>Waits for an open form of type T (a dialog the program opened).</summary>
    Public Function WaitFor(Of T As Form)() As T
        For i As Integer = 1 To 100
            Dim found As T = Ui(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
            If found IsNot Nothing Then
                Settle(200)
                Return found
            End If
            Thread.Sleep(100)
        Next
        Throw New TimeoutException(GetType(T).Name & " did not open")
    End Function

    ''' <summary>Reads the message of the PopMsg, PopError or PopConnect that opened, and presses OK.</summary>
    Public Function Answer(Of T As PopMsg)() As String
        Dim dialog As T = WaitFor(Of T)()
        Dim text As String = Ui(Function() dialog.txtMsg.Text)
        Raise(dialog.btnOK, "MouseUp", Mouse(5, 5))
        Finished()
        Return text
    End Function

    ''' <summary>Presses the button with this text on the open message box.</summary>
    Public Sub AnswerMessageBox(ByVal button As String)
        For i As Integer = 1 To 100
            Dim found As Button = Ui(Function() Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) f.Controls.OfType(Of Button)()).FirstOrDefault(Function(b) b.Text.Replace("&", "") = button))
            If found IsNot Nothing Then
                Ui(Sub() found.PerformClick())
                Finished()
                Return
            End If
            Thread.Sleep(100)
        Next
        Throw New TimeoutException("no message box with " & button)
    End Sub

    ''' <summary>Waits for the UI thread to handle what is queued before this call.</summary>
    Public Sub Settle(Optional ByVal ms As Integer = 100)
        Thread.Sleep(ms)
        Ui(Sub() Application.DoEvents())
    End Sub

    Public Function Until(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        For i As Integer = 1 To seconds * 10
            If condition() Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    Public Sub StartDevice(ByVal units As Integer)
        StopDevice()
        SyncLock deviceLines : deviceLines.Clear() : End SyncLock
        Dim info As New ProcessStartInfo("mono", "Stubs.exe " & units) With {
            .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        device = New Process With {.StartInfo = info}
        AddHandler device.OutputDataReceived, Sub(s, e)
                                                  If e.Data IsNot Nothing Then SyncLock deviceLines : deviceLines.Add(e.Data) : End SyncLock
                                              End Sub
        device.Start()
        device.BeginOutputReadLine()
        Assert.True(Until(Function() File.Exists(Folder & "serialports.txt")), "the device stand-in did not start")
    End Sub

    Public Sub StopDevice()
        If device Is Nothing Then Return
        device.StandardInput.Close()
        device.WaitForExit(10000)
        device = Nothing
    End Sub

    ''' <summary>The lines the device stand-in printed since the last call.</summary>
    Public Function DeviceSaid() As List(Of String)
        Thread.Sleep(300)
        SyncLock deviceLines
            Dim lines As New List(Of String)(deviceLines)
            deviceLines.Clear()
            Return lines
        End SyncLock
    End Function
    ''' <summary>Clicks the profile's row in the list, scrolling it into view with the wheel.</summary>
    Public Sub Choose(ByVal name As String)
        Dim index As Integer = Ui(Function() AL頁籤列表.IndexOf(name))
        Assert.True(index >= 0, name & " is not listed")
        Dim top As Integer
        Do
            top = CType(Field("卷軸"), my卷軸).value - 1
            If index < top Then
                Raise(Form.PanelProfileList, "MouseWheel", Mouse(100, 100, MouseButtons.None, 120))
            ElseIf index > top + 6 Then
                Raise(Form.PanelProfileList, "MouseWheel", Mouse(100, 100, MouseButtons.None, -120))
            Else
                Exit Do
            End If
        Loop
        Raise(Form.PanelProfileList, "MouseUp", Mouse(100, (index - top) * 74 + 20))
        Assert.Equal(name, Ui(Function() Form.txtProfile名稱.Text))
    End Sub

    ''' <summary>Adds a blank profile through the Add Profile row and its dialog; it is then chosen.</summary>
    Public Sub AddProfile(ByVal name As String)
        File.Delete(Folder & "userProfile/" & name & ".profile")
        Raise(Form.PanelProfileList, "MouseUp", Mouse(100, 550), wait:=False)
        Dim dialog As FrmAddProfile = WaitFor(Of FrmAddProfile)()
        Ui(Sub() dialog.txtProfile名稱.Text = name)
        Raise(dialog.btnAdd, "MouseUp", Mouse(5, 5))
        Assert.True(Finished() And File.Exists(Folder & "userProfile/" & name & ".profile"))
        ' Add selects the newest file; a file of the same time may stand after it in the list.
        If Ui(Function() Form.txtProfile名稱.Text) <> name Then Choose(name)
    End Sub

    ''' <summary>Adds a blank profile and edits its left button's macro.</summary>
    Public Sub OwnProfile(ByVal name As String)
        AddProfile(name)
        Raise(Form.btn按鈕, "MouseUp", Mouse(5, 5))
        Raise(Form.btn巨集1, "MouseUp", Mouse(5, 5))
    End Sub

    ''' <summary>Sent frames not yet answered: the connection tests, or the others.</summary>
    Public Function Pending(ByVal connectionTests As Boolean) As Integer
        Return Ui(Function() AL待處理指令.Cast(Of my收發資料)().Count(Function(p) ((p.data(2) And &HF) = 0) = connectionTests))
    End Function

    ''' <summary>Waits until the running Timer1 has read the answers to the connection tests of
    ''' the units present.</summary>
    Public Function Answered(ByVal units As Integer) As Boolean
        Return Until(Function() Pending(True) <= 4 - units)
    End Function

    ''' <summary>Presses refresh and waits until the three units have answered.</summary>
    Public Sub Refresh()
        Raise(Form.btn_fresh, "MouseUp", Mouse(5, 5))
        Assert.True(Answered(3))
    End Sub

    ''' <summary>
    ''' Takes the device away (0) or puts one with this many units in its place, and presses refresh
    ''' at once: both in one call on the UI thread, so that no tick of Timer1 reads the closed port
    ''' in between, which throws.
    ''' </summary>
    Public Sub Replug(ByVal units As Integer)
        Ui(Sub()
               If units = 0 Then StopDevice() Else StartDevice(units)
               Raise(Form.btn_fresh, "MouseUp", Mouse(5, 5))
           End Sub)
        Assert.True(Answered(units))
    End Sub

    ''' <summary>Lets the running Timer1 read the device's answers; returns how many sent button or
    ''' light frames still wait for one after 8 seconds, before an unanswered one is dropped.</summary>
    Public Function Drain() As Integer
        Until(Function() Pending(False) = 0, 8)
        Return Pending(False)
    End Function

    ''' <summary>Apply refuses a second press within 3 seconds; this waits that out.</summary>
    Public Sub AfterApplyPause()
        Dim wait As Double = 3.2 - Now.Subtract(CDate(Field("上次按下apply時間"))).TotalSeconds
        If wait > 0 Then Thread.Sleep(CInt(wait * 1000))
    End Sub

    Public Function ProfileLines(ByVal name As String) As String()
        Return File.ReadAllLines(Folder & "userProfile/" & name & ".profile")
    End Function

    Public Function StepOf(ByVal button As ArrayList, ByVal i As Integer) As my巨集
        Return Ui(Function() CType(button(i), my巨集))
    End Function
    ''' <summary>Chooses unit n in the unit drop-down; its row must name a profile.</summary>
    Public Sub ChooseUnit(ByVal n As Integer)
        Raise(Form.Profile_combobox, "MouseUp", Mouse(5, 5))
        Raise(Form.PictureBox3, "MouseMove", Mouse(100, n * 35 - 17))
        Raise(Form.Liberator1, "MouseUp", Mouse(5, 5))
        Assert.Equal(n, 目前第幾台設備)
    End Sub

    ''' <summary>Names the profile of each unit in Profile_name.txt, as Apply does, and refreshes.</summary>
    Public Sub UnitProfiles(ByVal ParamArray names() As String)
        File.WriteAllLines(Folder & "Profile_name.txt", names)
        Refresh()
    End Sub
    ''' <summary>Runs xdotool with these arguments, for what only the real keyboard and mouse give.</summary>
    Public Sub XDo(ByVal arguments As String)
        Dim p As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False})
        p.WaitForExit()
    End Sub

    ''' <summary>Moves the real pointer over point (x, y) of the control.</summary>
    Public Sub PointAt(ByVal target As Control, ByVal x As Integer, ByVal y As Integer)
        Dim p As Point = Ui(Function() target.PointToScreen(New Point(x, y)))
        XDo("mousemove " & p.X & " " & p.Y)
        Thread.Sleep(100)
    End Sub

    ''' <summary>A real click, which also gives the window the keyboard.</summary>
    Public Sub RealClick(ByVal target As Control, ByVal x As Integer, ByVal y As Integer)
        PointAt(target, x, y)
        XDo("mousedown 1 sleep 0.1 mouseup 1")
        Settle(300)
    End Sub

    ''' <summary>Opens the cell of the macro table at row 0 and column x, as a click there does.</summary>
    Public Sub OpenCell(ByVal x As Integer, Optional ByVal row As Integer = 0)
        Raise(Form.pic巨集輸入, "MouseMove", Mouse(x, row * 27 + 5, MouseButtons.None))
        Raise(Form.pic巨集輸入, "MouseUp", Mouse(x, row * 27 + 5))
    End Sub
    <DllImport("libX11")> Private Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11")> Private Function XKeysymToKeycode(ByVal display As IntPtr, ByVal keysym As Integer) As Byte
    End Function
    <DllImport("libX11")> Private Function XFlush(ByVal display As IntPtr) As Integer
    End Function
    <DllImport("libXtst")> Private Function XTestFakeKeyEvent(ByVal display As IntPtr, ByVal keycode As Integer, ByVal press As Boolean, ByVal delay As Integer) As Integer
    End Function

    ''' <summary>
    ''' Presses one key of the real keyboard for a moment. xdotool presses Control_L along with
    ''' Control_R, so this goes to the X server's test extension itself.
    ''' </summary>
    Public Sub PressKey(ByVal keysym As Integer, ByVal milliseconds As Integer)
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim code As Byte = XKeysymToKeycode(display, keysym)
        XTestFakeKeyEvent(display, code, True, 0)
        XFlush(display)
        Thread.Sleep(milliseconds)
        XTestFakeKeyEvent(display, code, False, 0)
        XFlush(display)
    End Sub
    ''' <summary>Types the path into the open file dialog and presses its button (Save or Open).</summary>
    Public Sub AnswerFileDialog(ByVal path As String, ByVal button As String)
        Dim dialog As Form = Nothing
        Until(Function()
                  dialog = Ui(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm"))
                  Return dialog IsNot Nothing
              End Function)
        Ui(Sub() dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path)
        Form.BeginInvoke(Sub() dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick())
    End Sub
End Module
