''' <summary>Profiles: the file format, the list, Add, Edit, rename, export and delete.</summary>
<Collection("Program")>
Public Class ProfileTests
    Inherits ProgramTest

    <Fact>
    Public Sub ProfileFile_RoundTripKeepsNamesStepsAndLedRow()
        Dim path As String = Folder & "userProfile/RoundTrip.profile"
        Ui(Sub()
               清除原先設定()
               ' Only names 0 and 2 are set, so name 1 stays empty after clearing; the first
               ' assert below checks that an empty name between two others survives the write and
               ' read as "".
               profile巨集名稱(0) = "Fire"
               profile巨集名稱(2) = "Jump"
               Dim s As my巨集 = CType(profileButton3內容(4), my巨集)
               ' Each field of step 4 of button 3 is set to a distinct value so that the read-back
               ' assert can tell them apart; the key code should come back as the key text "A".
               s.步驟 = "2" : s.按鍵代碼 = my按鍵定義.KEYBOARD_A_AND_A : s.duration = "200" : s.repeat = "3" : s.delay = "40"
               profileButton3內容(4) = s
               ' Seven LED values, 10 to 16, distinct so that a shifted or reordered row would
               ' fail the assert below.
               For i As Integer = 0 To 6
                   profileLED內容(i) = 10 + i
               Next
               寫入檔案(path)
               清除原先設定()
               讀出檔案(path)
           End Sub)
        Assert.Equal({"Fire", "", "Jump"}, Ui(Function() profile巨集名稱.Take(3).ToArray()))
        Dim loaded As my巨集 = StepOf(profileButton3內容, 4)
        Assert.Equal({"2", "A", "200", "3", "40"}, {loaded.步驟, loaded.按鍵文字, loaded.duration, loaded.repeat, loaded.delay})
        Assert.True(loaded.是否使用)
        Assert.False(StepOf(profileButton1內容, 0).是否使用)
        Assert.False(StepOf(profileButton2內容, 0).是否使用)
        Assert.Equal({10, 11, 12, 13, 14, 15, 16}, Ui(Function() profileLED內容.Take(7).ToArray()))
        ' The written file must have exactly 31 lines, so any change to the format that adds or
        ' drops a row fails here.
        Assert.Equal(31, File.ReadAllLines(path).Length)
    End Sub

    <Fact>
    Public Sub ProfileFile_ShortFileShowsReadErrorAndKeepsRowsReadBefore()
        ' The file built below holds ten button1 rows and one button2 row and then stops early;
        ' reading it should fail, yet keep what it read before the error.
        Dim path As String = Folder & "userProfile/Short.profile"
        Dim rows As New List(Of String)
        For i As Integer = 1 To 10
            rows.Add("button1_macro=One," & i & ",1,4,100,1,0")
        Next
        rows.Add("button2_macro=Two,1,1,5,100,1,0")
        File.WriteAllLines(path, rows)
        Ui(Sub() 清除原先設定())
        ' The read is queued with BeginInvoke from inside Ui, so it starts after Ui returns. A
        ' direct Invoke would block this thread on the modal popup that the read opens, and Answer
        ' could never press its OK.
        Ui(Sub() Form.BeginInvoke(Sub() 讀出檔案(path)))
        Assert.Equal("read error", Answer(Of PopMsg)())
        ' The last of the ten button1 rows and the single button2 row were both read before the
        ' error.
        Assert.Equal("A", StepOf(profileButton1內容, 9).按鍵文字)
        Assert.Equal("B", StepOf(profileButton2內容, 0).按鍵文字)
        Assert.Equal("Two", Ui(Function() profile巨集名稱(1)))
        ' Only one button2 row was in the file, so step 1 of button2 stays unused.
        Assert.False(StepOf(profileButton2內容, 1).是否使用)
        ' The file is removed so that later list refreshes do not show it.
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub ProfileList_DefaultFirstThenOldestFirst()
        Dim now As Date = Date.Now
        ' The three copies are 3, 2 and 1 days old. Oldest first gives b, a, c, which differs from
        ' name order, so a list sorted by name would fail the assert.
        For Each p In {New With {.Name = "Order_b", .Age = 3}, New With {.Name = "Order_a", .Age = 2}, New With {.Name = "Order_c", .Age = 1}}
            Dim path As String = Folder & "userProfile/" & p.Name & ".profile"
            File.Copy(Folder & "userProfile/Default.profile", path, True)
            File.SetLastWriteTime(path, now.AddDays(-p.Age))
        Next
        ' Default is made the newest file, yet it must still come first in the list.
        File.SetLastWriteTime(Folder & "userProfile/Default.profile", now)
        Refresh()
        Dim list As List(Of String) = Ui(Function() AL頁籤列表.Cast(Of String)().ToList())
        Assert.Equal("Default", list(0))
        ' The whole list goes into the failure message, so a wrong order can be read from the test
        ' output.
        Assert.True(list.IndexOf("Order_b") < list.IndexOf("Order_a") And list.IndexOf("Order_a") < list.IndexOf("Order_c"), String.Join(",", list))

        ' With no Default file every file is still listed.
        WithoutFiles(Function(f) f.EndsWith("/Default.profile"),
                     Sub() Assert.Equal(list.Skip(1).OrderBy(Function(n) n), Ui(Function() AL頁籤列表.Cast(Of String)().OrderBy(Function(n) n).ToList())))
    End Sub

    ''' <summary>
    ''' Chooses Default, moves the files of userProfile that match out of it and refreshes, runs the
    ''' body, then leaves userProfile as it was and refreshes again.
    ''' </summary>
    Private Sub WithoutFiles(ByVal away As Func(Of String, Boolean), ByVal body As Action)
        ' Choose asserts that Default is listed, so this fails at once if Default is already
        ' missing.
        Choose("Default")
        ' This snapshot lets the Finally block tell apart files that the body created from those
        ' that were there before.
        Dim before As String() = Directory.GetFiles(Folder & "userProfile")
        Dim aside As String = Folder & "away/"
        Directory.CreateDirectory(aside)
        ' The predicates test for a "/" before the file name, matching the separator in the paths
        ' that GetFiles returns here.
        For Each f As String In before.Where(away)
            File.Move(f, aside & Path.GetFileName(f))
        Next
        Try
            ' The refresh and body run inside Try, so the folder is restored even when one of
            ' their asserts fails.
            Refresh()
            body()
        Finally
            ' The full paths are compared, and any file not in the snapshot (such as the note
            ' files written by a body) is deleted.
            For Each f As String In Directory.GetFiles(Folder & "userProfile").Except(before)
                File.Delete(f)
            Next
            ' Every file in the aside folder is moved back, including any left there by a run that
            ' was cut short.
            For Each f As String In Directory.GetFiles(aside)
                File.Move(f, Folder & "userProfile/" & Path.GetFileName(f))
            Next
            Refresh()
        End Try
    End Sub

    ''' <summary>Adds the profiles Scroll1 to Scroll8 that are not there yet.</summary>
    Private Sub AddEightProfiles()
        For i As Integer = 1 To 8
            ' Only missing profiles are added. Eight of them plus Default exceed the seven rows
            ' that Choose treats as visible (top to top+6), so choosing Scroll8 has to scroll.
            If Not File.Exists(Folder & "userProfile/Scroll" & i & ".profile") Then AddProfile("Scroll" & i)
        Next
    End Sub

    <Fact>
    Public Sub ChooseAndScroll_LoadsTheRowAndScrollsPastSeven()
        AddEightProfiles()
        Choose("Default")
        Assert.Equal("MOUSE_LEFT", StepOf(profileButton1內容, 0).按鍵文字)
        Choose("Scroll8")
        ' Choose computes the first shown index as value − 1, so a value above 1 means the list
        ' scrolled down to reach Scroll8.
        Assert.True(CType(Field("卷軸"), my卷軸).value > 1)
        Assert.Equal("  Left      / Macro1", Ui(Function() Form.btn巨集1.Text))
        ' The wheel of the real mouse over the list scrolls it both ways.
        PointAt(Form.PanelProfileList, 100, 300)
        Dim notches As Integer = CType(Field("卷軸"), my卷軸).value
        ' In X, button 4 is a wheel notch up. Starting from value v, v notches are at least the v
        ' − 1 needed to reach 1, and the extra notch must not go past it.
        XDo("click --repeat " & notches & " --delay 100 4")
        Assert.True(Until(Function() CType(Field("卷軸"), my卷軸).value = 1, 3))
        ' Button 5 is one notch down, from 1 to 2.
        XDo("click 5")
        Assert.True(Until(Function() CType(Field("卷軸"), my卷軸).value = 2, 3))
        ' Pressed at the foot of the track and dragged to its top, the thumb shows the first rows
        ' again, however many profiles earlier tests left.
        Raise(Form.PanelProfileList, "MouseDown", Mouse(240, 504))
        ' The drag goes from the foot of the track (y 504) to y 0; the thumb must land at 1
        ' wherever it started.
        Raise(Form.PanelProfileList, "MouseMove", Mouse(240, 0))
        Raise(Form.PanelProfileList, "MouseUp", Mouse(240, 0))
        Assert.Equal(1, CType(Field("卷軸"), my卷軸).value)
    End Sub

    <Fact>
    Public Sub Add_ProposesFreeNamesAndWritesTemplate()
        ' Leftovers are deleted so that the first proposed name is plain "New_profile".
        For Each f As String In Directory.GetFiles(Folder & "userProfile", "New_profile*")
            File.Delete(f)
        Next
        ' Point (100, 550) is the Add Profile row. The handler opens a modal dialog, so it is
        ' raised without waiting, and Opened keeps it for Finished.
        Raise(Form.PanelProfileList, "MouseUp", Mouse(100, 550), wait:=False)
        Dim first As FrmAddProfile = WaitFor(Of FrmAddProfile)()
        Assert.Equal("New_profile", Ui(Function() first.txtProfile名稱.Text))
        Raise(first.btnAdd, "MouseUp", Mouse(5, 5))
        Assert.True(Until(Function() Ui(Function() Form.txtProfile名稱.Text) = "New_profile"))
        ' With no template chosen, the first row names Macro1 and leaves its other fields empty.
        Assert.Equal("button1_macro=Macro1,1,,,,,", ProfileLines("New_profile")(0))

        ' The second proposal is New_profile(2); Default chosen as its template.
        Raise(Form.PanelProfileList, "MouseUp", Mouse(100, 550), wait:=False)
        Dim second As FrmAddProfile = WaitFor(Of FrmAddProfile)()
        Assert.Equal("New_profile(2)", Ui(Function() second.txtProfile名稱.Text))
        Raise(second.btnTemplate, "MouseUp", Mouse(5, 5))
        ' The four labels are the visible rows of the template list, 30 pixels apart starting at y
        ' 45.
        Dim rows As Label() = {second.Label5, second.Label6, second.Label7, second.Label8}
        ' The template list keeps the folder's own order; the wheel scrolls it until Default shows.
        Dim row As Integer = -1
        ' Up to 21 tries: each try looks for Default among the four rows and, if it is not there,
        ' scrolls one notch down (delta −120).
        For notch As Integer = 0 To 20
            row = Array.FindIndex(rows, Function(l) Ui(Function() l.Text) = "Default")
            If row >= 0 Then Exit For
            Raise(second.PictureBox1, "MouseWheel", Mouse(100, 45, MouseButtons.None, -120))
        Next
        Assert.True(row >= 0)
        ' For example, row 2 hovers at y 45 + 2×30 = 105; the release on the hover control then
        ' takes that row.
        Raise(second.PictureBox1, "MouseMove", Mouse(100, 45 + row * 30))
        Raise(second.pop_combobox_list_hover, "MouseUp", Mouse(5, 5))
        Assert.Equal("Default", Ui(Function() second.txt檔名.Text))
        Raise(second.btnAdd, "MouseUp", Mouse(5, 5))
        Assert.True(Until(Function() Ui(Function() Form.txtProfile名稱.Text) = "New_profile(2)"))
        ' Index 10 is the first button2 row, following ten button1 rows, as in the short-file test
        ' above.
        Assert.Equal("button2_macro=Mouse Right,1,1,233,0,1,0", ProfileLines("New_profile(2)")(10))
        ' The newest file is listed last, in keeping with oldest-first order.
        Assert.Equal("New_profile(2)", Ui(Function() AL頁籤列表(AL頁籤列表.Count - 1)))

        ' The Add button waits for its dialog too, and lists what was added.
        File.Delete(Folder & "userProfile/ByButton.profile")
        Raise(Form.btnAddprofile, "Click", wait:=False)
        Dim third As FrmAddProfile = WaitFor(Of FrmAddProfile)()
        Ui(Sub() third.txtProfile名稱.Text = "ByButton")
        Raise(third.btnAdd, "MouseUp", Mouse(5, 5))
        ' Finished returns once the Click handler has ended after its dialog closed.
        Assert.True(Finished())
        Assert.Contains("ByButton", Ui(Function() AL頁籤列表.Cast(Of String)().ToList()))
    End Sub

    ''' <summary>Opens the Add dialog, or the Edit dialog of the chosen profile, and its template list.</summary>
    Private Function OpenTemplates(ByVal edit As Boolean) As Form
        Dim dialog As Form
        If edit Then
            Raise(Form.btnEdit, "MouseUp", Mouse(5, 5), wait:=False)
            dialog = WaitFor(Of FrmEditProfile)()
        Else
            Raise(Form.PanelProfileList, "MouseUp", Mouse(100, 550), wait:=False)
            dialog = WaitFor(Of FrmAddProfile)()
        End If
        Raise(Part(dialog, "btnTemplate"), "MouseUp", Mouse(5, 5))
        Return dialog
    End Function

    ''' <summary>
    ''' Looks a control up by name across all nested controls, so one helper serves both dialog
    ''' types; a missing name throws.
    ''' </summary>
    Private Function Part(ByVal dialog As Form, ByVal name As String) As Control
        Return Ui(Function() dialog.Controls.Find(name, True)(0))
    End Function

    Private Function Thumb(ByVal dialog As Form) As my卷軸
        Return CType(Field("卷軸", dialog), my卷軸)
    End Function

    Private Sub Cancel(ByVal dialog As Form)
        ' Finished then waits for the handler that opened the dialog, which was raised without
        ' waiting.
        Raise(Part(dialog, "btnCancel"), "MouseUp", Mouse(5, 5))
        Assert.True(Finished())
    End Sub

    <Fact>
    Public Sub TemplateList_HoveredLabelPagingAndThumbDragStayOnTheRows()
        AddEightProfiles()
        ' Scroll1 is chosen rather than Default, because Edit does not open on Default.
        Choose("Scroll1")
        For Each edit As Boolean In {False, True}
            Dim dialog As Form = OpenTemplates(edit)
            ' A release on the hovered label takes that label's row.
            Raise(Part(dialog, "Label6"), "MouseMove", Mouse(5, 5))
            Raise(Part(dialog, "Label6"), "MouseUp", Mouse(5, 5))
            Assert.Equal(Ui(Function() Part(dialog, "Label6").Text), Ui(Function() Part(dialog, "txt檔名").Text))

            ' Clicks below the thumb page down to the last position and no further.
            Raise(Part(dialog, "btnTemplate"), "MouseUp", Mouse(5, 5))
            Dim max As Integer = Thumb(dialog).Max
            ' The loop makes Max + 1 presses below the thumb, one more than needed, so the last
            ' press tests that the value stops at Max.
            For i As Integer = 0 To max
                Raise(Part(dialog, "PictureBox1"), "MouseDown", Mouse(100, 140))
            Next
            Assert.Equal(max, Thumb(dialog).value)

            ' A drag moves the thumb under the pointer; the pointer held still there moves nothing.
            Raise(Part(dialog, "btnTemplate"), "MouseUp", Mouse(5, 5))
            Raise(Part(dialog, "btnTemplate"), "MouseUp", Mouse(5, 5))
            Dim bar As Control = Part(dialog, "ScrollBar")
            Raise(bar, "MouseDown", Mouse(5, 5))
            Thread.Sleep(150)
            Dim top As Integer = Ui(Function() bar.Top)
            Raise(bar, "MouseMove", Mouse(5, 40))
            Dim value As Integer = Thumb(dialog).value
            Assert.True(value > 0)
            Thread.Sleep(150)
            ' Pointer positions are relative to the bar, which has moved since the drag began.
            ' Subtracting how far its Top moved gives the same spot as y 40 before, so the value
            ' must not change; for example, a move of 20 gives y 20.
            Raise(bar, "MouseMove", Mouse(5, 40 - (Ui(Function() bar.Top) - top)))
            Raise(bar, "MouseUp", Mouse(5, 5))
            Assert.Equal(value, Thumb(dialog).value)
            Cancel(dialog)
        Next
    End Sub

    <Fact>
    Public Sub TemplateList_ThumbOfThreeProfilesOrFewerDoesNotMove()
        AddProfile("Few")
        ' Only Default and Few stay in userProfile.
        WithoutFiles(Function(f) Not f.EndsWith("/Default.profile") And Not f.EndsWith("/Few.profile"),
                     Sub()
                         ' Two profiles and two other files: the thumb shows, with nothing to scroll.
                         For i As Integer = 1 To 2
                             ' The folder now holds four files, but only two are profiles, and the
                             ' thumb still must not move.
                             File.WriteAllText(Folder & "userProfile/note" & i & ".txt", "")
                         Next
                         Choose("Few")
                         For Each edit As Boolean In {False, True}
                             Dim dialog As Form = OpenTemplates(edit)
                             Dim bar As Control = Part(dialog, "ScrollBar")
                             Assert.True(Ui(Function() bar.Visible))
                             Raise(bar, "MouseDown", Mouse(5, 5))
                             Thread.Sleep(150)
                             Raise(bar, "MouseMove", Mouse(5, 40))
                             Raise(bar, "MouseUp", Mouse(5, 5))
                             Assert.Equal(0, Thumb(dialog).value)
                             Cancel(dialog)
                         Next
                         Choose("Default")
                     End Sub)
    End Sub

    <Fact>
    Public Sub Add_UnderExistingNameAnsweredNoKeepsTheFile()
        AddProfile("Keep")
        Dim before As String() = ProfileLines("Keep")
        Raise(Form.PanelProfileList, "MouseUp", Mouse(100, 550), wait:=False)
        Dim dialog As FrmAddProfile = WaitFor(Of FrmAddProfile)()
        Ui(Sub() dialog.txtProfile名稱.Text = "Keep")
        Ui(Sub() dialog.txt檔名.Text = "Default")
        ' The existing name makes the program ask before overwriting, so the handler is raised
        ' without waiting and the message box is answered next.
        Raise(dialog.btnAdd, "MouseUp", Mouse(5, 5), wait:=False)
        AnswerMessageBox("No")
        Assert.Equal(before, ProfileLines("Keep"))
        ' After No, the Add dialog is still open and is cancelled here.
        Raise(dialog.btnCancel, "MouseUp", Mouse(5, 5))
    End Sub

    <Fact>
    Public Sub Edit_RenamesOrRebuildsAndUpdatesProfileName()
        AddProfile("Before")
        ' After is removed first, so the rename does not meet an existing file.
        File.Delete(Folder & "userProfile/After.profile")
        Raise(Form.btnEdit, "MouseUp", Mouse(5, 5), wait:=False)
        Dim edit As FrmEditProfile = WaitFor(Of FrmEditProfile)()
        Assert.Equal("Before", Ui(Function() edit.txtProfile名稱.Text))
        Ui(Sub() edit.txtProfile名稱.Text = "After")
        Raise(edit.btnSave, "MouseUp", Mouse(5, 5))
        Assert.True(Until(Function() Ui(Function() Form.txtProfile名稱.Text) = "After"))
        Assert.False(File.Exists(Folder & "userProfile/Before.profile"))
        Assert.True(File.Exists(Folder & "userProfile/After.profile"))
        ' The rename is also written into Profile_name.txt.
        Assert.Contains("After", File.ReadAllLines(Folder & "Profile_name.txt"))

        ' Saved under its own name, answered Yes, the profile stays.
        Raise(Form.btnEdit, "MouseUp", Mouse(5, 5), wait:=False)
        edit = WaitFor(Of FrmEditProfile)()
        Raise(edit.btnSave, "MouseUp", Mouse(5, 5), wait:=False)
        AnswerMessageBox("Yes")
        Assert.True(Finished())
        Assert.True(File.Exists(Folder & "userProfile/After.profile"))

        ' Rebuilt from the Default template under the same name.
        Raise(Form.btnEdit, "MouseUp", Mouse(5, 5), wait:=False)
        edit = WaitFor(Of FrmEditProfile)()
        Ui(Sub() edit.txt檔名.Text = "Default")
        ' This read puts Default's rows into the program's profile arrays before saving.
        Ui(Sub() 讀出檔案(Folder & "userProfile/Default.profile"))
        Raise(edit.btnSave, "MouseUp", Mouse(5, 5), wait:=False)
        AnswerMessageBox("Yes")
        Assert.True(Until(Function() Ui(Function() Application.OpenForms.OfType(Of FrmEditProfile)().Count() = 0)))
        ' The first row now matches Default's first row, Mouse Left, where the first add wrote
        ' Macro1 with empty fields.
        Assert.Equal("button1_macro=Mouse Left,1,1,232,0,1,0", ProfileLines("After")(0))

        ' Default, which the list needs, is not edited.
        Choose("Default")
        Raise(Form.btnEdit, "MouseUp", Mouse(5, 5), wait:=False)
        ' Finished is true only if the handler ended within 10 seconds, that is, without leaving
        ' an Edit dialog open.
        Assert.True(Finished(), "Edit opened on Default")
    End Sub

    <Fact>
    Public Sub Rename_EnterRenamesEscapeCancelsDefaultAndSpaceRefused()
        AddProfile("Old_name")
        File.Delete(Folder & "userProfile/New_name.profile")
        ' Row on screen = list index − (scroll value − 1); rows are 74 pixels high, so the double
        ' click lands 20 pixels into that row.
        Dim row As Integer = Ui(Function() AL頁籤列表.IndexOf("Old_name")) - (CType(Field("卷軸"), my卷軸).value - 1)
        Raise(Form.PanelProfileList, "MouseDoubleClick", Mouse(100, row * 74 + 20))
        Assert.True(Ui(Function() Form.Profile_rename.Visible))
        ' The rename box is placed 18 pixels into the row.
        Assert.Equal(row * 74 + 18, Ui(Function() Form.Profile_rename.Top))
        ' A reserved name, a leading space and an empty name are each refused on Enter, and the
        ' chosen name stays as it was.
        For Each refused As String In {"Default", " Spaced", ""}
            Ui(Sub() Form.Profile_rename.Text = refused)
            Raise(Form.Profile_rename, "PreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Enter))
            Assert.Equal("Old_name", Ui(Function() Form.txtProfile名稱.Text))
        Next
        Raise(Form.Profile_rename, "PreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Escape))
        Assert.False(Ui(Function() Form.Profile_rename.Visible))

        Raise(Form.PanelProfileList, "MouseDoubleClick", Mouse(100, row * 74 + 20))
        Ui(Sub() Form.Profile_rename.Text = "New_name")
        Raise(Form.Profile_rename, "PreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Enter))
        Assert.Equal("New_name", Ui(Function() Form.txtProfile名稱.Text))
        Assert.False(File.Exists(Folder & "userProfile/Old_name.profile"))
        Assert.True(File.Exists(Folder & "userProfile/New_name.profile"))
        Assert.Contains("New_name", Ui(Function() AL頁籤列表.Cast(Of String)().ToList()))
    End Sub

    <Fact>
    Public Sub Delete_RemovesFileOrKeepsItOnCancel()
        AddProfile("Doomed")
        Raise(Form.btnDelete, "MouseUp", Mouse(5, 5), wait:=False)
        Dim cancelled As FrmDeleteProfile = WaitFor(Of FrmDeleteProfile)()
        Raise(cancelled.btnCancel, "MouseUp", Mouse(5, 5))
        Settle()
        Assert.True(File.Exists(Folder & "userProfile/Doomed.profile"))
        ' The count is kept after the cancel, to check below that a real delete removes exactly
        ' one entry.
        Dim count As Integer = Ui(Function() AL頁籤列表.Count)

        Raise(Form.btnDelete, "MouseUp", Mouse(5, 5), wait:=False)
        Dim dialog As FrmDeleteProfile = WaitFor(Of FrmDeleteProfile)()
        Raise(dialog.btnDelete, "MouseUp", Mouse(5, 5))
        ' After a delete, no profile is chosen.
        Assert.True(Until(Function() Ui(Function() Form.txtProfile名稱.Text) = ""))
        Assert.False(File.Exists(Folder & "userProfile/Doomed.profile"))
        Assert.Equal(count - 1, Ui(Function() AL頁籤列表.Count))
        ' Apply ignores a second press within 3 seconds, so this waits that out before pressing
        ' it.
        AfterApplyPause()
        Raise(Form.btn按鍵Apply, "Click", wait:=False)
        Assert.Equal("Please select a profile", Answer(Of PopConnect)())

        ' Default, which the list needs, is not deleted.
        Choose("Default")
        Raise(Form.btnDelete, "MouseUp", Mouse(5, 5), wait:=False)
        Assert.True(Finished(), "Delete asked to delete Default")
        Assert.True(File.Exists(Folder & "userProfile/Default.profile"))
    End Sub

    <Fact>
    Public Sub Export_WritesTheProfileWhichAddImportsBack()
        ' Blank profile with the left button's first macro open for editing, so that the name set
        ' next goes into the export.
        OwnProfile("Exported")
        Ui(Sub() Form.txt巨集名稱.Text = "Exp")
        Dim path As String = Folder & "exported.profile"
        File.Delete(path)
        Raise(Form.btnExport, "MouseUp", Mouse(5, 5), wait:=False)
        ' The path is typed into the dialog and Save is pressed through BeginInvoke, then the
        ' confirmation is answered.
        AnswerFileDialog(path, "Save")
        AnswerMessageBox("OK")
        Assert.True(Until(Function() File.Exists(path)))
        Assert.StartsWith("button1_macro=Exp,1,", File.ReadAllLines(path)(0))

        File.Delete(Folder & "userProfile/Imported.profile")
        Raise(Form.PanelProfileList, "MouseUp", Mouse(100, 550), wait:=False)
        Dim add As FrmAddProfile = WaitFor(Of FrmAddProfile)()
        Ui(Sub() add.txtProfile名稱.Text = "Imported")
        ' Browsing opens a file dialog, so the handler is raised without waiting; the chosen path
        ' goes into txt檔名.
        Raise(add.btn瀏覽檔案, "MouseUp", Mouse(5, 5), wait:=False)
        AnswerFileDialog(path, "Open")
        Assert.True(Until(Function() Ui(Function() add.txt檔名.Text) = path))
        Raise(add.btnAdd, "MouseUp", Mouse(5, 5))
        Assert.True(Until(Function() Ui(Function() Form.txtProfile名稱.Text) = "Imported"))
        Assert.StartsWith("button1_macro=Exp,1,", ProfileLines("Imported")(0))
    End Sub

    <Fact>
    Public Sub Delete_ProfileUsedByAUnitAsksWithFrmDeleteProfile1()
        AddProfile("InUse")
        AfterApplyPause()
        ' Apply assigns the new profile to a unit, and Drain lets the device answer the frames
        ' that were sent.
        Click(Form.btn按鍵Apply)
        Drain()
        Raise(Form.btnDelete, "MouseUp", Mouse(5, 5), wait:=False)
        ' A profile in use by a unit gets FrmDeleteProfile1 instead of FrmDeleteProfile; closing
        ' it with btnX keeps the file.
        Dim dialog As FrmDeleteProfile1 = WaitFor(Of FrmDeleteProfile1)()
        Raise(dialog.btnX, "MouseUp", Mouse(5, 5))
        Settle()
        Assert.True(File.Exists(Folder & "userProfile/InUse.profile"))
    End Sub
End Class
