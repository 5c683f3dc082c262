''' <summary>The three buttons' macros: choosing, the table, recording, Clear and Previous.</summary>
<Collection("Program")>
Public Class MacroTests
    Inherits ProgramTest

    <Fact>
    Public Sub Buttons_SwitchTheTableAndTheMacroNameNamesTheButton()
        Choose("Default")
        Raise(Form.btn巨集2, "MouseUp", Mouse(5, 5))
        Assert.Equal(my位置.Button2, 目前正在編輯位置)
        Assert.Equal(" Mouse Right", Ui(Function() Form.txt巨集名稱.Text))
        ' A click on the product photo picks a button by where it lands: (190,60) gives button 3,
        ' (90,180) button 1 and (280,180) button 2.
        Raise(Form.Pic按鈕產品照片, "MouseUp", Mouse(190, 60))
        Assert.Equal(my位置.Button3, 目前正在編輯位置)
        Raise(Form.Pic按鈕產品照片, "MouseUp", Mouse(90, 180))
        Assert.Equal(my位置.Button1, 目前正在編輯位置)
        Raise(Form.Pic按鈕產品照片, "MouseUp", Mouse(280, 180))
        Assert.Equal(my位置.Button2, 目前正在編輯位置)

        OwnProfile("Named")
        Ui(Sub() Form.txt巨集名稱.Text = "Shoot")
        ' A button's label ends with its macro name after a slash. The name is saved as the first
        ' value of the button's profile row.
        Assert.Equal("  Left      /Shoot", Ui(Function() Form.btn巨集1.Text))
        Raise(Form.btn光線_Save, "Click")
        Assert.StartsWith("button1_macro=Shoot,1,", ProfileLines("Named")(0))
        Drain()
    End Sub

    <Fact>
    Public Sub Table_NumberCellsOutOfRangeShowPopErrorAndTakeTheResetValue()
        OwnProfile("Numbers")
        RealClick(Form.Panel1, 10, 10)
        ' Each case gives a column's x, its index in the array compared below, an out-of-range
        ' entry, the expected error and the value the cell falls back to.
        For Each c In {New With {.X = 30, .Field = 0, .Text = "11", .Message = "Must be between 1~10", .Value = "1"},
                       New With {.X = 240, .Field = 2, .Text = "70000", .Message = "Must be between 0~60000", .Value = "1000"},
                       New With {.X = 320, .Field = 3, .Text = "0", .Message = "Must be between 1~100", .Value = "1"},
                       New With {.X = 400, .Field = 4, .Text = "70000", .Message = "Must be between 1~60000", .Value = "1000"}}
            OpenCell(c.X)
            Assert.True(Ui(Function() Form.txt輸入框.Visible))
            Ui(Sub() Form.txt輸入框.Text = c.Text)
            ' wait:=False because Enter opens a modal PopError, which blocks the handler until the
            ' dialog is closed.
            Raise(Form.txt輸入框, "KeyDown", New KeyEventArgs(Keys.Enter), wait:=False)
            Assert.Equal(c.Message, Answer(Of PopError)())
            Settle()
            Dim s As my巨集 = StepOf(profileButton1內容, 0)
            ' Index 1 is filler for the key column, which has no numeric range, so fields 0, 2, 3
            ' and 4 match the columns at x 30, 240, 320 and 400.
            Assert.Equal(c.Value, {s.步驟, "", s.duration, s.repeat, s.delay}(c.Field))
        Next
    End Sub

    <Fact>
    Public Sub Table_KeyCellEnterSortRowEndAndStepHeader()
        OwnProfile("Table")
        RealClick(Form.Panel1, 10, 10)
        OpenCell(100, 0)
        ' Pressing B in row 0's key cell sets the key and gives the row step 1, duration 1, repeat
        ' 1 and delay 0, as the first assertion below checks.
        Raise(Form.txt輸入框, "KeyDown", New KeyEventArgs(Keys.B))
        OpenCell(100, 1)
        ' A real right-click takes the right button and leaves no menu to eat the next click.
        PointAt(Form.txt輸入框, 5, 5)
        XDo("click 3")
        Settle(300)
        Dim first As my巨集 = StepOf(profileButton1內容, 0), second As my巨集 = StepOf(profileButton1內容, 1)
        Assert.Equal({"B", "1", "1", "1", "0"}, {first.按鍵文字, first.步驟, first.duration, first.repeat, first.delay})
        ' The right-click fills row 1 with MOUSE_RIGHT and the next step number, 2.
        Assert.Equal({"MOUSE_RIGHT", "2"}, {second.按鍵文字, second.步驟})
        PointAt(Form.pic巨集輸入, 320, 27 + 5)
        XDo("click 1")
        Settle(300)
        ' The box's Tag names the cell it edits, row first, and the click at y 32 falls in row 1.
        Assert.Equal("1,4", Ui(Function() CStr(Form.txt輸入框.Tag)))
        Assert.True(Ui(Function() Form.txt輸入框.Visible))
        ' The pointer leaving the box commits the cell.
        PointAt(Form.Panel1, 10, 10)
        Settle(300)

        ' Step 3 for row 0, committed with Enter, sorts it after row 1.
        OpenCell(30, 0)
        Ui(Sub() Form.txt輸入框.Text = "3")
        Raise(Form.txt輸入框, "KeyDown", New KeyEventArgs(Keys.Enter))
        ' Row 0, now at step 3, moves below MOUSE_RIGHT, which is at step 2.
        Assert.Equal({"MOUSE_RIGHT", "B"}, {StepOf(profileButton1內容, 0).按鍵文字, StepOf(profileButton1內容, 1).按鍵文字})

        ' The step header sorts as well: row 1 set to step 1 without Enter, then the header.
        Ui(Sub()
               Dim s As my巨集 = CType(profileButton1內容(1), my巨集)
               s.步驟 = "1"
               ' A step written straight into the list causes no sort until the header is clicked.
               profileButton1內容(1) = s
           End Sub)
        Raise(Form.Label_Step, "Click")
        Assert.Equal("B", StepOf(profileButton1內容, 0).按鍵文字)

        ' The row's end clears it and moves the empty row last.
        Raise(Form.pic巨集輸入, "MouseUp", Mouse(448, 5))
        ' Clearing row 0 moves MOUSE_RIGHT up and leaves the empty row at index 9, the last of the
        ' ten.
        Assert.Equal("MOUSE_RIGHT", StepOf(profileButton1內容, 0).按鍵文字)
        Assert.Equal("", StepOf(profileButton1內容, 9).按鍵文字)
        ' A release dragged above the table opens no cell.
        Raise(Form.pic巨集輸入, "MouseUp", Mouse(100, -30))
        Assert.False(Ui(Function() Form.txt輸入框.Visible))

        ' The volume keys are keyboard keys.
        OpenCell(100, 5)
        Raise(Form.txt輸入框, "KeyDown", New KeyEventArgs(Keys.VolumeUp))
        Assert.Equal(my按鍵定義.KEYBOARD_VOLUME_UP, StepOf(profileButton1內容, 5).按鍵代碼)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheButtonAndPreviousBringsTheFileBack()
        Choose("Default")
        AddProfile("Cleared")
        ' Cleared becomes a copy of Default's file, and choosing Default and then Cleared makes
        ' the program read that copy.
        File.Copy(Folder & "userProfile/Default.profile", Folder & "userProfile/Cleared.profile", True)
        Choose("Default")
        Choose("Cleared")
        Raise(Form.btn巨集1, "MouseUp", Mouse(5, 5))
        Raise(Form.btn按鍵Clear, "Click")
        Assert.False(StepOf(profileButton1內容, 0).是否使用)
        ' Clear empties only button 1, the button that was chosen; button 2 keeps its steps.
        Assert.True(StepOf(profileButton2內容, 0).是否使用)
        Raise(Form.btn按鍵Previous, "Click")
        ' Previous brings back the saved file, so button 1's first step is MOUSE_LEFT again.
        Assert.Equal("MOUSE_LEFT", StepOf(profileButton1內容, 0).按鍵文字)
    End Sub

    <Fact>
    Public Sub Record_KeysShiftAndClickBecomeTimedSteps()
        OwnProfile("Recorded")
        RealClick(Form.btn巨集錄製, 10, 10)
        Assert.True(Ui(Function() Form.InputDetect.Visible And Form.Timer3.Enabled And Not Form.btnExport.Enabled))
        ' A is held for 0.2 s, with 0.1 s before Shift. The ranges below allow room around these:
        ' 150 to 600 ms for the duration and 50 to 600 ms for the delay.
        XDo("keydown a sleep 0.2 keyup a sleep 0.1 keydown Shift_L sleep 0.1 keyup Shift_L sleep 0.1")
        RealClick(Form.InputDetect, 20, 5)
        RealClick(Form.btn巨集錄製, 10, 10)
        Assert.False(Ui(Function() Form.InputDetect.Visible Or Form.Timer3.Enabled))
        Dim steps As my巨集() = Enumerable.Range(0, 3).Select(Function(i) StepOf(profileButton1內容, i)).ToArray()
        Assert.Equal({"1", "2", "3"}, steps.Select(Function(s) s.步驟))
        Assert.Equal({"A", "LShiftKey", "MOUSE_LEFT"}, steps.Select(Function(s) s.按鍵文字))
        Assert.InRange(CInt(steps(0).duration), 150, 600)
        Assert.InRange(CInt(steps(0).delay), 50, 600)
        ' Each recorded step gets its own profile row, so rows 1 and 2 hold steps 2 and 3 of
        ' Macro1.
        Assert.StartsWith("button1_macro=Macro1,3,3,232,", ProfileLines("Recorded")(2))
        Assert.StartsWith("button1_macro=Macro1,2,2,225,", ProfileLines("Recorded")(1))
    End Sub

    <Fact>
    Public Sub Record_StopsByItselfAfterTenSteps()
        OwnProfile("Ten")
        Click(Form.btn巨集錄製)
        For Each k As Keys In {Keys.A, Keys.B, Keys.C, Keys.D, Keys.E, Keys.F, Keys.G, Keys.H, Keys.I, Keys.J}
            Raise(Form.InputDetect, "KeyDown", New KeyEventArgs(k))
            Thread.Sleep(40)
            Raise(Form.InputDetect, "KeyUp", New KeyEventArgs(k))
        Next
        ' The tenth step sets the limit flag and ends recording, and the record click after it
        ' does not start recording again.
        Assert.Equal(1, Field("錄製已達上限"))
        Assert.Equal(0, Field("開始錄製"))
        Assert.Equal("J", StepOf(profileButton1內容, 9).按鍵文字)
        Click(Form.btn巨集錄製)
        Assert.Equal(0, Field("開始錄製"))
    End Sub

    <Fact>
    Public Sub Record_APressUnder20msShowsPopErrorAndStops()
        OwnProfile("Quick")
        Click(Form.btn巨集錄製)
        Assert.Equal(1, Field("開始錄製"))
        Raise(Form.InputDetect, "KeyDown", New KeyEventArgs(Keys.A))
        ' The key-up follows the key-down at once, under the 20 ms minimum; wait:=False because
        ' the PopError this opens blocks the handler.
        Raise(Form.InputDetect, "KeyUp", New KeyEventArgs(Keys.A), wait:=False)
        Assert.Equal("The input interval was too short.", Answer(Of PopError)())
        Settle()
        Assert.Equal(0, Field("開始錄製"))
        Assert.False(Ui(Function() Form.Timer3.Enabled))
    End Sub

    <Fact>
    Public Sub KeyCell_RightCtrlEntersRControlKey()
        OwnProfile("RightCtrl")
        RealClick(Form.pic巨集輸入, 100, 5)
        Assert.True(Ui(Function() Form.txt輸入框.Visible))
        ' 0xFFE4 is the X11 keysym Control_R, so a real right Control key press, not a raised
        ' event, must reach the open key cell.
        PressKey(&HFFE4, 100)
        Assert.True(Until(Function() StepOf(profileButton1內容, 0).按鍵文字 = "RControlKey", 3))
    End Sub
End Class
