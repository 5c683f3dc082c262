''' <summary>
''' Dialog that renames a device's profile and can rebuild it from a chosen template, drawing its
''' own image buttons and a four-row drop-down list. Each button swaps its artwork on enter, leave
''' and press, and acts on mouse release. The drop-down shows a fixed "None" row above the files in
''' userProfile. 卷軸 holds its scroll position: wheel turns, track clicks and thumb drags change
''' 卷軸.value, move the ScrollBar thumb, and 列出所有樣板 refills the labels. Picking a row sets txt檔名;
''' Save then renames or rewrites the profile file, updates F and profile名稱, and rewrites
''' Profile_name.txt, so F must be set before Save is released.
''' </summary>
Public Class FrmEditProfile

    ''' <summary>
    ''' Button artwork in normal, hover and pressed states. These are filled by 讀取圖形檔案 on Load and
    ''' handed to 釋放圖片 on Disposed.
    ''' </summary>
    Dim btn_import_nor As Image
    Dim btn_import_over As Image
    Dim btn_import_press As Image

    Dim imgBtn普通 As Image
    Dim imgBtn經過 As Image
    Dim imgBtn按下 As Image

    Dim btn_close_nor As Image
    Dim btn_close_over As Image
    Dim btn_close_press As Image
    ''' <summary>
    ''' Caption used for the overwrite question in Save.
    ''' </summary>
    Dim 對話方塊標題 As String = "Liberator Control Center"
    ''' <summary>
    ''' Owning main form; its txtProfile名稱 names the profile being edited and is read and updated by
    ''' Save.
    ''' </summary>
    Public F As FrmMain
    ''' <summary>
    ''' 0 while the drop-down list is closed, 1 while it is open; btnTemplate_MouseUp toggles it.
    ''' </summary>
    Dim comboboxflag As Integer = 0
    ''' <summary>
    ''' Row of the list last hovered, 1 to 4; it stays 0 until the pointer passes over a row.
    ''' </summary>
    Dim profile序列 As Integer = 0
    Public Msg As String = ""
    Private Sub FrmEditProfile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pixels painted in the form's back color become transparent, so the window takes the
        ' shape of its artwork.
        Me.TransparencyKey = Me.BackColor
        寫入紀錄檔("進入Add profile")
        讀取圖形檔案()
        ' Scroll range is the entry count minus the three rows that fit, so 7 entries give Max 4;
        ' with 3 or fewer the bar is left untouched.
        Dim 卷軸最大值 As Integer = AL頁籤列表.Count - 3
        滑鼠所在項目上次繪製時間 = Now
        If 卷軸最大值 > 0 Then
            With 卷軸
                .value = 0
                .min = 1
                .Max = 卷軸最大值
            End With
        End If
    End Sub
    Private Sub 讀取圖形檔案()
        ' Image.FromFile keeps each file open while its image lives, which is why the images are
        ' released on Disposed.
        btn_import_nor = Image.FromFile(Application.StartupPath & "/export/btn_import_nor.png")
        btn_import_over = Image.FromFile(Application.StartupPath & "/export/btn_import_over.png")
        btn_import_press = Image.FromFile(Application.StartupPath & "/export/btn_import_press.png")

        imgBtn普通 = Image.FromFile(Application.StartupPath & "/export/btn_bg_nor.png")
        imgBtn經過 = Image.FromFile(Application.StartupPath & "/export/btn_bg_over.png")
        imgBtn按下 = Image.FromFile(Application.StartupPath & "/export/btn_bg_press.png")

        btn_close_nor = Image.FromFile(Application.StartupPath & "/export/btn_close_nor.png")
        btn_close_over = Image.FromFile(Application.StartupPath & "/export/btn_close_over.png")
        btn_close_press = Image.FromFile(Application.StartupPath & "/export/btn_close_press.png")
    End Sub

    ''' <summary>
    ''' The images read from export are released with the dialog, which frees their files.
    ''' </summary>
    Private Sub FrmEditProfile_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        釋放圖片(btn_import_nor, btn_import_over, btn_import_press, imgBtn普通, imgBtn經過, imgBtn按下, btn_close_nor, btn_close_over, btn_close_press)
    End Sub

    ''' <summary>
    ''' Writes the profile named in txtProfile名稱 to userProfile with a .txt extension instead of
    ''' .profile.
    ''' </summary>
    Private Sub btnExprot_Click(sender As Object, e As EventArgs)
        寫入檔案(Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".txt")
    End Sub

    Private Sub btnX_Click(sender As Object, e As EventArgs) Handles btnX.Click
    End Sub

    'X關閉鈕
    Private Sub btnX_MouseDown(sender As Object, e As MouseEventArgs) Handles btnX.MouseDown
        btnX.Image = btn_close_press
    End Sub

    Private Sub btnX_MouseEnter(sender As Object, e As EventArgs) Handles btnX.MouseEnter
        btnX.Image = btn_close_over
    End Sub

    Private Sub btnX_MouseLeave(sender As Object, e As EventArgs) Handles btnX.MouseLeave
        btnX.Image = btn_close_nor
    End Sub

    Private Sub btnX_MouseUp(sender As Object, e As MouseEventArgs) Handles btnX.MouseUp
        ' Closing happens on release; the Click handler does nothing.
        Me.Close()
    End Sub

    'Cancel取消按鈕
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    End Sub

    Private Sub btnCancel_MouseDown(sender As Object, e As MouseEventArgs) Handles btnCancel.MouseDown
        btnCancel.Image = imgBtn按下
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = imgBtn經過
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = imgBtn普通
    End Sub

    Private Sub btnCancel_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCancel.MouseUp
        ' Cancel closes without touching any file, F or profile名稱.
        Me.Close()
    End Sub

    '瀏覽檔案
    Private Sub btn瀏覽檔案_Click(sender As Object, e As EventArgs) Handles btn瀏覽檔案.Click
    End Sub

    Private Sub btn瀏覽檔案_MouseDown(sender As Object, e As MouseEventArgs) Handles btn瀏覽檔案.MouseDown
        btn瀏覽檔案.Image = btn_import_press
    End Sub

    Private Sub btn瀏覽檔案_MouseEnter(sender As Object, e As EventArgs) Handles btn瀏覽檔案.MouseEnter
        btn瀏覽檔案.Image = btn_import_over
    End Sub

    Private Sub btn瀏覽檔案_MouseLeave(sender As Object, e As EventArgs) Handles btn瀏覽檔案.MouseLeave
        btn瀏覽檔案.Image = btn_import_nor
    End Sub

    Private Sub btn瀏覽檔案_MouseUp(sender As Object, e As MouseEventArgs) Handles btn瀏覽檔案.MouseUp
        ' The artwork is reset before the modal dialog opens, since MouseLeave may not fire while
        ' it is shown.
        btn瀏覽檔案.Image = btn_import_nor
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.ShowDialog()
        ' A non-empty FileName is taken as the chosen template; its full path is shown in txt檔名
        ' and passed to 讀出檔案 with 0.
        If Not OpenFileDialog1.FileName = "" Then
            txt檔名.Text = OpenFileDialog1.FileName
            讀出檔案(txt檔名.Text, 0)
        End If
    End Sub

    'SAVE儲存
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
    End Sub

    Private Sub btnSave_MouseDown(sender As Object, e As MouseEventArgs) Handles btnSave.MouseDown
        btnSave.Image = imgBtn按下
    End Sub

    Private Sub btnSave_MouseEnter(sender As Object, e As EventArgs) Handles btnSave.MouseEnter
        btnSave.Image = imgBtn經過
    End Sub

    Private Sub btnSave_MouseLeave(sender As Object, e As EventArgs) Handles btnSave.MouseLeave
        btnSave.Image = imgBtn普通
    End Sub

    Private Sub btnSave_MouseUp(sender As Object, e As MouseEventArgs) Handles btnSave.MouseUp
        btnSave.Image = imgBtn普通

        ' An empty name saves nothing and keeps the dialog open.
        If txtProfile名稱.Text = "" Then Exit Sub
        ' Target path for the new name, for example "Game" gives userProfile\Game.profile under
        ' the program folder.
        Dim filename As String = Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile"
        If IO.File.Exists(filename) Then
            ' Answering No leaves every file unchanged and the dialog open.
            If MsgBox("Attention! the file already exists! do you want to overwrite it?", vbYesNo, 對話方塊標題) = MsgBoxResult.Yes Then
                ' When the existing file is the one being renamed (compared ignoring case, as file
                ' names are), it is kept. Deleting it would leave nothing to rename or replace.
                If String.Compare(F.txtProfile名稱.Text, txtProfile名稱.Text, True) <> 0 Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile")
                End If
            Else
                ' Exit here means neither the rename nor the rewrite below runs.
                Exit Sub
            End If
        End If

        ' "None" means no template was chosen, so the current profile file is only renamed; an
        ' unchanged name leaves it as it is. Otherwise the current file is deleted first and a new
        ' one is written from the loaded template, which also works when the old and new names are
        ' equal.
        If txt檔名.Text = "None" Then
            ' This compare is case-sensitive, unlike the one above, so renaming "game" to "Game"
            ' still calls Rename.
            If String.Compare(F.txtProfile名稱.Text, txtProfile名稱.Text) <> 0 Then Rename(Application.StartupPath & "\userProfile\" & F.txtProfile名稱.Text & ".profile", Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile")
        Else
            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\userProfile\" & F.txtProfile名稱.Text & ".profile")
            寫入檔案(filename)
        End If
        ' The new name is pushed to the main form and to the slot of the current device; 目前第幾台設備
        ' counts from 1, so device 1 uses index 0.
        F.txtProfile名稱.Text = txtProfile名稱.Text
        profile名稱(目前第幾台設備 - 1) = txtProfile名稱.Text
        ' Profile_name.txt is rewritten whole, one line per device slot 0 to 3, in UTF-8 with a
        ' byte-order mark.
        Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\Profile_name.txt", False, System.Text.Encoding.UTF8)
        sw.WriteLine(profile名稱(0))
        sw.WriteLine(profile名稱(1))
        sw.WriteLine(profile名稱(2))
        sw.WriteLine(profile名稱(3))
        sw.Close()
        ' The dialog closes only after the file and the name list are both written.
        Me.Close()
    End Sub
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        pop_combobox_list_hover.Visible = True
        ' Rows are 30 px bands of PictureBox1, starting at local Y 31. A point exactly on a
        ' boundary (31, 62, 92, 122, 152), or above 31, leaves profile序列 unchanged. The Label
        ' handlers below set it for the row hovered on its label.
        If e.Y > 31 And e.Y < 62 Then
            profile序列 = 1
            Label5.BackColor = Color.FromArgb(101, 25, 247)
            Label6.BackColor = Color.FromArgb(34, 36, 40)
            Label7.BackColor = Color.FromArgb(34, 36, 40)
            Label8.BackColor = Color.FromArgb(34, 36, 40)
            ' The highlight bar sits at y 167 + 30 × (row − 1), matching the label it covers.
            pop_combobox_list_hover.Location = New Point(197, 167)
        ElseIf e.Y > 62 And e.Y < 92 Then
            profile序列 = 2
            Label5.BackColor = Color.FromArgb(34, 36, 40)
            Label6.BackColor = Color.FromArgb(101, 25, 247)
            Label7.BackColor = Color.FromArgb(34, 36, 40)
            Label8.BackColor = Color.FromArgb(34, 36, 40)
            pop_combobox_list_hover.Location = New Point(197, 197)
        ElseIf e.Y > 92 And e.Y < 122 Then
            profile序列 = 3
            Label5.BackColor = Color.FromArgb(34, 36, 40)
            Label6.BackColor = Color.FromArgb(34, 36, 40)
            Label7.BackColor = Color.FromArgb(101, 25, 247)
            Label8.BackColor = Color.FromArgb(34, 36, 40)
            pop_combobox_list_hover.Location = New Point(197, 227)
        ElseIf e.Y > 122 And e.Y < 152 Then
            profile序列 = 4
            Label5.BackColor = Color.FromArgb(34, 36, 40)
            Label6.BackColor = Color.FromArgb(34, 36, 40)
            Label7.BackColor = Color.FromArgb(34, 36, 40)
            Label8.BackColor = Color.FromArgb(101, 25, 247)
            pop_combobox_list_hover.Location = New Point(197, 257)
        End If
    End Sub

    ''' <summary>
    ''' Hovering a label picks its row directly: that label gets the purple highlight, the other
    ''' three the dark list color, and the highlight bar moves over it.
    ''' </summary>
    Private Sub Label5_MouseMove(sender As Object, e As MouseEventArgs) Handles Label5.MouseMove
        profile序列 = 1
        Label5.BackColor = Color.FromArgb(101, 25, 247)
        Label6.BackColor = Color.FromArgb(34, 36, 40)
        Label7.BackColor = Color.FromArgb(34, 36, 40)
        Label8.BackColor = Color.FromArgb(34, 36, 40)
        pop_combobox_list_hover.Location = New Point(197, 167)
    End Sub
    Private Sub Label6_MouseMove(sender As Object, e As MouseEventArgs) Handles Label6.MouseMove
        profile序列 = 2
        Label5.BackColor = Color.FromArgb(34, 36, 40)
        Label6.BackColor = Color.FromArgb(101, 25, 247)
        Label7.BackColor = Color.FromArgb(34, 36, 40)
        Label8.BackColor = Color.FromArgb(34, 36, 40)
        pop_combobox_list_hover.Location = New Point(197, 197)
    End Sub
    Private Sub Label7_MouseMove(sender As Object, e As MouseEventArgs) Handles Label7.MouseMove
        profile序列 = 3
        Label5.BackColor = Color.FromArgb(34, 36, 40)
        Label6.BackColor = Color.FromArgb(34, 36, 40)
        Label7.BackColor = Color.FromArgb(101, 25, 247)
        Label8.BackColor = Color.FromArgb(34, 36, 40)
        pop_combobox_list_hover.Location = New Point(197, 227)
    End Sub
    Private Sub Label8_MouseMove(sender As Object, e As MouseEventArgs) Handles Label8.MouseMove
        profile序列 = 4
        Label5.BackColor = Color.FromArgb(34, 36, 40)
        Label6.BackColor = Color.FromArgb(34, 36, 40)
        Label7.BackColor = Color.FromArgb(34, 36, 40)
        Label8.BackColor = Color.FromArgb(101, 25, 247)
        pop_combobox_list_hover.Location = New Point(197, 257)
    End Sub
    ''' <summary>
    ''' The wheel works over the thumb, the list background, each row and the highlight bar alike;
    ''' each notch moves the list by one row.
    ''' </summary>
    Private Sub ScrollBar_MouseWheel(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseWheel, PictureBox1.MouseWheel, Label8.MouseWheel, Label7.MouseWheel, Label6.MouseWheel, Label5.MouseWheel, pop_combobox_list_hover.MouseWheel
        ' The directory is listed on each turn to decide whether scrolling down is possible.
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")
        If e.Delta > 0 Then
            卷軸.value -= 1
            If 卷軸.value < 0 Then 卷軸.value = 0
        ElseIf e.Delta < 0 Then
            ' Scrolling down needs more than three files; scrolling up always works and stops at
            ' 0.
            If files.Length > 3 Then
                卷軸.value += 1
                If 卷軸.value > 卷軸.Max Then 卷軸.value = 卷軸.Max
            End If
        End If

        ' The last position pins the thumb to the track bottom, y 237 = 167 + 70, which integer
        ' steps may not reach; with Max 4 a step is 68 \ 4 = 17, so value 3 gives 218 but value 4
        ' gives 237.
        If 卷軸.value = 卷軸.Max Then
            ScrollBar.Location = New Point(526, 237)
        Else
            ScrollBar.Location = New Point(526, 167 + (卷軸.value * (68 \ 卷軸.Max)))
        End If
        列出所有樣板()
    End Sub
    ''' <summary>
    ''' Any thumb move, from wheel, track click or drag, refreshes the visible rows.
    ''' </summary>
    Private Sub ScrollBar_LocationChanged(sender As Object, e As EventArgs) Handles ScrollBar.LocationChanged
        列出所有樣板()
    End Sub
    ''' <summary>
    ''' While 卷軸啟動 is True, mouse moves over the thumb drag the list.
    ''' </summary>
    Private Sub ScrollBar_MouseDown(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseDown
        卷軸啟動 = True
    End Sub
    Private Sub ScrollBar_MouseUp(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseUp
        卷軸啟動 = False
        上次卷軸點選座標 = 0
    End Sub
    Private Sub ScrollBar_MouseMove(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseMove
        If 卷軸啟動 Then 卷軸移動(e.Y)
    End Sub
    ''' <summary>
    ''' A click on the list area pages one row toward the thumb side: above the thumb scrolls up,
    ''' below scrolls down.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")
        ' Adding 135 to the click's Y puts it in the frame of ScrollBar.Location.Y for the
        ' comparison; a click level with the thumb top does nothing.
        If e.Y + 135 < ScrollBar.Location.Y Then
            卷軸.value -= 1
            If 卷軸.value < 0 Then 卷軸.value = 0
        ElseIf e.Y + 135 > ScrollBar.Location.Y Then
            ' Stepping down here needs at least five files, one more than the wheel handler
            ' requires.
            If files.Length - 1 > 3 Then
                卷軸.value += 1
                If 卷軸.value > 卷軸.Max Then 卷軸.value = 卷軸.Max
            End If
        End If
        If 卷軸.value = 卷軸.Max Then
            ScrollBar.Location = New Point(526, 237)
        Else
            ScrollBar.Location = New Point(526, 167 + (卷軸.value * (68 \ 卷軸.Max)))
        End If
        列出所有樣板()
    End Sub

    ''' <summary>
    ''' Releasing on a row or the highlight bar closes the list and takes the hovered row as the
    ''' template.
    ''' </summary>
    Private Sub pop_combobox_list_hover_MouseUp(sender As Object, e As MouseEventArgs) Handles pop_combobox_list_hover.MouseUp, Label8.MouseUp, Label7.MouseUp, Label6.MouseUp, Label5.MouseUp
        comboboxflag = 0
        PictureBox1.Visible = False
        Label5.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Label8.Visible = False
        pop_combobox_list_hover.Visible = False
        ScrollBar.Visible = False
        ' Any row value other than 1 to 3, including the initial 0, selects Label8.
        If profile序列 = 1 Then
            txt檔名.Text = Label5.Text
        ElseIf profile序列 = 2 Then
            txt檔名.Text = Label6.Text
        ElseIf profile序列 = 3 Then
            txt檔名.Text = Label7.Text
        Else
            txt檔名.Text = Label8.Text
        End If
        ' "None" is shown in grey like the list's None row; a real template name is white.
        If String.Compare(txt檔名.Text, "None") = 0 Then
            txt檔名.ForeColor = Color.FromArgb(130, 130, 130)
        Else
            txt檔名.ForeColor = Color.White
        End If
        讀出檔案(Application.StartupPath & "\userProfile\" & txt檔名.Text & ".profile", 0)
    End Sub

    Private Sub btnTemplate_MouseDown(sender As Object, e As MouseEventArgs) Handles btnTemplate.MouseDown
    End Sub

    ''' <summary>
    ''' Clicking the template button or its text box toggles the list open or shut.
    ''' </summary>
    Private Sub btnTemplate_MouseUp(sender As Object, e As MouseEventArgs) Handles btnTemplate.MouseUp, txt檔名.MouseUp
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")
        If comboboxflag = 0 Then
            comboboxflag = 1
            ' The scrollbar thumb appears only when more than three files exist.
            If files.Length > 3 Then
                ScrollBar.Visible = True
            End If
            PictureBox1.Visible = True
            Label5.Visible = True
            ' Rows shown are the None row plus one per file, up to four, at 30 px each plus a 30
            ' px margin: one file gives 90, two give 120, three or more give 150; with no files
            ' only Label5 shows.
            If files.Length = 1 Then
                Label6.Visible = True
                PictureBox1.Height = 90
            ElseIf files.Length = 2 Then
                Label6.Visible = True
                Label7.Visible = True
                PictureBox1.Height = 120
            ElseIf files.Length > 2 Then
                Label6.Visible = True
                Label7.Visible = True
                Label8.Visible = True
                PictureBox1.Height = 150
            End If
            ' Opening always starts with no row highlighted.
            Label5.BackColor = Color.FromArgb(34, 36, 40)
            Label6.BackColor = Color.FromArgb(34, 36, 40)
            Label7.BackColor = Color.FromArgb(34, 36, 40)
            Label8.BackColor = Color.FromArgb(34, 36, 40)
        Else
            comboboxflag = 0
            pop_combobox_list_hover.Visible = False
            ScrollBar.Visible = False
            PictureBox1.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            Label7.Visible = False
            Label8.Visible = False
            卷軸.value = 0
            ScrollBar.Location = New Point(526, 167)
        End If
        列出所有樣板()
    End Sub
    ''' <summary>
    ''' Fills the four labels from the userProfile listing at the current scroll position.
    ''' </summary>
    Private Sub 列出所有樣板()
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")
        ' At value 0 the first row is the fixed grey "None" entry and files start on the second
        ' row.
        If 卷軸.value = 0 Then
            If files.Length < 3 Then
                Select Case files.Length
                    Case 1
                        ' A file whose extension is not .profile leaves its label with the text it
                        ' had before.
                        If IO.Path.GetExtension(files(0)).ToLower = ".profile" Then
                            Label5.Text = "None"
                            Label5.ForeColor = Color.FromArgb(130, 130, 130)
                            Label6.Text = IO.Path.GetFileNameWithoutExtension(files(0))
                        End If
                    Case 2
                        ' With two files only the first one's extension is tested before both
                        ' names are shown.
                        If IO.Path.GetExtension(files(0)).ToLower = ".profile" Then
                            Label5.Text = "None"
                            Label5.ForeColor = Color.FromArgb(130, 130, 130)
                            Label6.Text = IO.Path.GetFileNameWithoutExtension(files(0))
                            Label7.Text = IO.Path.GetFileNameWithoutExtension(files(1))
                        End If
                End Select
            Else
                For i As Integer = 0 To 2
                    If IO.Path.GetExtension(files(i)).ToLower = ".profile" Then
                        Label5.Text = "None"
                        Label5.ForeColor = Color.FromArgb(130, 130, 130)
                        If i = 0 Then
                            ' 卷軸.value is 0 in this branch, so rows 2 to 4 show files 0 to 2.
                            Label6.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value))
                        ElseIf i = 1 Then
                            Label7.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value))
                        Else
                            Label8.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value))
                        End If
                    End If
                Next
            End If
        Else
            ' Once scrolled, "None" is off the top and all four rows show files: value 2 shows
            ' files 1 to 4. This needs at least value + 3 files in the listing.
            For i As Integer = 0 To 3
                If IO.Path.GetExtension(files(i + 卷軸.value - 1)).ToLower = ".profile" Then
                    If i = 0 Then
                        Label5.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value - 1))
                        ' Label5 turns white here because it now holds a real file name instead of
                        ' "None".
                        Label5.ForeColor = Color.White
                    ElseIf i = 1 Then
                        Label6.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value - 1))
                    ElseIf i = 2 Then
                        Label7.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value - 1))
                    Else
                        Label8.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value - 1))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Scroll state of the drop-down list: value 0 is the top, Max the last position.
    ''' </summary>
    Dim 卷軸 As my卷軸
    Private 卷軸啟動 As Boolean = False
    ''' <summary>
    ''' Pointer Y of the last applied drag step, in the thumb's own coordinates.
    ''' </summary>
    Dim 上次卷軸點選座標 As Integer
    ''' <summary>
    ''' Time of the last drag redraw, used for the 100 ms throttle.
    ''' </summary>
    Dim 滑鼠所在項目上次繪製時間 As Date
    ''' <summary>
    ''' Dragging is throttled. A move within 100 ms of the last redraw, or shorter than one item's
    ''' height, is ignored. Otherwise the value moves by whole items. With Max = 4 an item is 68 \ 4
    ''' = 17 px, so a 40 px drag moves 2 items. With Max 0 nothing moves. The result is always False.
    ''' </summary>
    Private Function 卷軸移動(Y座標 As Integer) As Boolean
        If 卷軸.Max = 0 OrElse Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then Return False
        Dim 一個項目所佔高度 As Integer = 68 \ 卷軸.Max
        Dim 複數項目高度 As Integer
        ' 上次卷軸點選座標 is reset to 0 on MouseUp, so the first step of a drag is measured from the
        ' thumb's own top edge, because e.Y is local to ScrollBar; it moves with the thumb below.
        If Math.Abs(上次卷軸點選座標 - Y座標) < 一個項目所佔高度 Then
            Return False
        ElseIf 上次卷軸點選座標 < Y座標 Then
            ' A step that would pass Max is cut back to Max just below.
            If 卷軸.value < 卷軸.Max Then
                複數項目高度 = (Math.Abs(上次卷軸點選座標 - Y座標) \ 一個項目所佔高度)
                卷軸.value += 複數項目高度
            End If
            If 卷軸.value > 卷軸.Max Then
                卷軸.value = 卷軸.Max
            End If
            上次卷軸點選座標 = Y座標
        Else
            ' Likewise an upward step is clamped to 0.
            If 卷軸.value <> 0 Then
                複數項目高度 = (Math.Abs(上次卷軸點選座標 - Y座標) \ 一個項目所佔高度)
                卷軸.value -= 複數項目高度
            End If
            If 卷軸.value < 0 Then
                卷軸.value = 0
            End If
            上次卷軸點選座標 = Y座標
        End If

        ' The thumb's top before the move is kept to measure how far it jumps.
        Dim 原位置 As Integer = ScrollBar.Top
        If 卷軸.value = 卷軸.Max Then
            ScrollBar.Location = New Point(526, 237)
        Else
            ScrollBar.Location = New Point(526, 167 + (卷軸.value * (68 \ 卷軸.Max)))
        End If
        上次卷軸點選座標 -= ScrollBar.Top - 原位置
        滑鼠所在項目上次繪製時間 = Now
        Return False
    End Function
End Class
