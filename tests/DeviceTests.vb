''' <summary>The serial port and the device stand-in: units, Apply, Save, unit choice, refresh, retries.</summary>
<Collection("Program")>
Public Class DeviceTests
    Inherits ProgramTest

    <Fact>
    Public Sub Refresh_FindsThePortAgainAndCountsOneOrThreeUnits()
        ' com.txt is deleted first, so the check after Replug(1) shows that the program found the
        ' port again and wrote COM7, the port name the Device module uses when none is given.
        File.Delete(Folder & "com.txt")
        Replug(1)
        Assert.Equal("COM7", File.ReadAllText(Folder & "com.txt"))
        Assert.Equal({True, False, False, False}, Ui(Function() New Boolean() {Form.ic_1P.Visible, Form.ic_2P.Visible, Form.ic_3P.Visible, Form.ic_4P.Visible}))
        ' The first MouseUp opens the unit list so its rows can be checked, and the second closes
        ' it again.
        Raise(Form.Profile_combobox, "MouseUp", Mouse(5, 5))
        Assert.Equal({True, False}, Ui(Function() New Boolean() {Form.Liberator1.Visible, Form.Liberator2.Visible}))
        Raise(Form.Profile_combobox, "MouseUp", Mouse(5, 5))

        Replug(3)
        Assert.Equal({True, True, True, False}, Ui(Function() New Boolean() {Form.ic_1P.Visible, Form.ic_2P.Visible, Form.ic_3P.Visible, Form.ic_4P.Visible}))
        Raise(Form.Profile_combobox, "MouseUp", Mouse(5, 5))
        Assert.Equal({True, True, True, False}, Ui(Function() New Boolean() {Form.Liberator1.Visible, Form.Liberator2.Visible, Form.Liberator3.Visible, Form.Liberator4.Visible}))
        Raise(Form.Profile_combobox, "MouseUp", Mouse(5, 5))
        ' Device.Answer prints this line only for a kind-0 frame whose unit is no higher than the
        ' count it serves, so the line shows that unit 3 was probed and answered.
        Assert.Contains("unit 3: connection test answered", DeviceSaid())
    End Sub

    <Fact>
    Public Sub Apply_SendsThirtyButtonFramesAndTheLightFrameThatTheDeviceAcknowledges()
        AddProfile("ApplyMe")
        AfterApplyPause()
        ' The lines read here are dropped, so the list read after the click holds only what this
        ' Apply sent.
        DeviceSaid()
        Click(Form.btn按鍵Apply)
        Dim said As List(Of String) = DeviceSaid()
        ' Thirty button lines fit three buttons (kinds 1 to 3) of ten steps each, the table length
        ' the macro tests rely on. The light line carries a new profile's colour, 0,255,255.
        Assert.Equal(30, said.Where(Function(l) l.StartsWith("unit 1 button")).Count())
        Assert.Contains("unit 1 light: R 0 G 255 B 255 mode 1 speed 5 brightness 125 0", said)
        Assert.Equal(0, Drain())
        Assert.Equal("ApplyMe", File.ReadAllLines(Folder & "Profile_name.txt")(0))

        AfterApplyPause()
        Click(Form.btnLEDApply)
        said = DeviceSaid()
        ' The light Apply is expected to send all 31 frames again: the 30 button steps and the
        ' light.
        Assert.Equal(31, said.Where(Function(l) l.StartsWith("unit 1 ")).Count())
        Assert.Equal(0, Drain())
    End Sub

    <Fact>
    Public Sub LightSave_SendsTheLightFrameAndWritesTheLedRow()
        AddProfile("SaveLight")
        Ui(Sub() profileLED內容(0) = 200)
        DeviceSaid()
        Raise(Form.btn光線_Save, "Click")
        ' Slot 0 of profileLED內容 is red, so 200 there is sent as R 200 and saved as the first
        ' LED_macro value. The LED row is row 30 of the profile.
        Assert.Contains("unit 1 light: R 200 G 255 B 255 mode 1 speed 5 brightness 125 0", DeviceSaid())
        Assert.Equal("LED_macro=200,255,255,1,50,50,0", ProfileLines("SaveLight")(30))
        Assert.Equal(0, Drain())
    End Sub

    <Fact>
    Public Sub ChooseUnit2_LoadsItsProfileAndLaterFramesAddressUnit2()
        AddProfile("UnitTwo")
        UnitProfiles(Shipped)
        ChooseUnit(2)
        Assert.Equal(Shipped(1), Ui(Function() Form.txtProfile名稱.Text))
        Assert.Equal("2P", Ui(Function() Form.Liberator0.Text))
        Choose("UnitTwo")
        AfterApplyPause()
        DeviceSaid()
        Click(Form.btn按鍵Apply)
        Dim said As List(Of String) = DeviceSaid()
        Assert.Equal(30, said.Where(Function(l) l.StartsWith("unit 2 button")).Count())
        ' Profile_name.txt holds one line a unit: unit 1 keeps the shipped name while unit 2's
        ' line takes the profile just applied.
        Assert.Equal({Shipped(0), "UnitTwo"}, File.ReadAllLines(Folder & "Profile_name.txt").Take(2))
        Drain()
        ' The tests of the Program collection share one program, so this test puts it back on unit
        ' 1.
        ChooseUnit(1)
    End Sub

    <Fact>
    Public Sub NoDevice_PleaseConnectAndApplyOpensPopConnect()
        Replug(0)
        Assert.True(Ui(Function() Form.Link_status_msg.Visible))
        Assert.Equal("Please Connect LIBERATOR", Ui(Function() Form.Link_status_msg.Text))
        Choose("Default")
        AfterApplyPause()
        ' wait:=False because the click opens a modal PopConnect, whose ShowDialog does not return
        ' until the dialog closes.
        Raise(Form.btn按鍵Apply, "Click", wait:=False)
        Assert.Equal("Please Connect LIBERATOR", Answer(Of PopConnect)())
        Raise(Form.btnLEDApply, "Click", wait:=False)
        ' PopConnect falls back to the status text only when FrmMain.Msg is empty, so this
        ' different text comes from the message the light Apply set.
        Assert.Equal("Please check device connect status", Answer(Of PopConnect)())

        Replug(3)
        Assert.False(Ui(Function() Form.Link_status_msg.Visible))
    End Sub

    <Fact>
    Public Sub Retry_AnUnansweredFrameIsResentThreeTimesThenDropped()
        AddProfile("Lost")
        UnitProfiles("Lost", "Lost", "Lost")
        ChooseUnit(3)
        Replug(2)
        Dim log As String = Folder & "log/" & Now.ToString("yyyyMMdd") & ".log"
        ' The log is named by day and may hold earlier runs, so only the resends added after this
        ' count are compared.
        Dim before As Integer = File.ReadAllLines(log).Count(Function(l) l.Contains("send again:42 4D 34"))
        ' Byte 2, 34, is unit 3 (0x34 >> 4) and kind 4, the light (0x34 And F). A device serving
        ' fewer than three units returns from Answer before printing or replying, so every send
        ' goes unanswered.
        Raise(Form.btn光線_Save, "Click")
        Assert.True(Until(Function() Pending(False) = 0, 20))
        Assert.Equal(3, File.ReadAllLines(log).Count(Function(l) l.Contains("send again:42 4D 34")) - before)
        Assert.DoesNotContain(DeviceSaid(), Function(l) l.StartsWith("unit 3"))

        Replug(3)
        ChooseUnit(1)
    End Sub
    <Fact>
    Public Sub UnitRows_TwoToFourHighlightAndAClickLoadsThatUnitsProfile()
        AddProfile("RowThree")
        UnitProfiles("Default", "Default", "RowThree")
        Choose("Default")
        Raise(Form.Profile_combobox, "MouseUp", Mouse(5, 5))
        Dim highlight As Color = Color.FromArgb(101, 25, 247)
        ' The rows lie 35 pixels apart, so the hover strip is expected at 115, 150 and 185.
        For Each row In {New With {.Control = CType(Form.Liberator2, Control), .Y = 115}, New With {.Control = CType(Form.Liberator3_profile, Control), .Y = 150}, New With {.Control = CType(Form.Liberator4, Control), .Y = 185}}
            Raise(row.Control, "MouseMove", Mouse(5, 5, MouseButtons.None))
            Assert.Equal(highlight.ToArgb(), Ui(Function() row.Control.BackColor.ToArgb()))
            ' The hover strip lies behind the row, whose text stays visible.
            Assert.True(Ui(Function() Form.Panel1.Controls.GetChildIndex(Form.combobox_list_hover) > Form.Panel1.Controls.GetChildIndex(row.Control)))
            Assert.Equal(row.Y, Ui(Function() Form.combobox_list_hover.Top))
        Next
        Assert.NotEqual(highlight.ToArgb(), Ui(Function() Form.Liberator1.BackColor.ToArgb()))
        Raise(Form.Liberator3, "MouseMove", Mouse(5, 5, MouseButtons.None))
        Raise(Form.Liberator3, "MouseUp", Mouse(5, 5))
        Assert.Equal("RowThree", Ui(Function() Form.txtProfile名稱.Text))
        ' A click on row 3 loads unit 3's profile and makes unit 3 current.
        Assert.Equal(3, 目前第幾台設備)
        ChooseUnit(1)
    End Sub
End Class
