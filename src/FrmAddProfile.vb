' Lets the user name a new profile and create it under userProfile, either blank or built from an
' imported file or an existing profile picked from a custom drop-down. The drop-down is made of
' PictureBox1, four row labels (Label5 to Label8), a hover strip and a thumb, ScrollBar. Wheel,
' track-click and drag handlers keep the thumb's position and the offset in 卷軸 in step. Each
' handler that moves the offset refills the labels from the folder through 列出所有樣板, either directly
' or through the thumb's LocationChanged. Hovering a row sets profile序列, and releasing on the list
' copies that row's name into txt檔名 and reads that profile. Buttons swap among images loaded in
' Load and released on Dispose, and they act on MouseUp rather than Click.
Imports System.IO
Imports FensaNex.Module1

Public Class FrmAddProfile
    ''' <summary>
    ''' Normal, hover and pressed images of the browse button, loaded by 讀取圖形檔案 and swapped in by
    ''' that button's mouse handlers.
    ''' </summary>
    Dim btn_import_nor As Image 'button按鈕圖片
    Dim btn_import_over As Image
    Dim btn_import_press As Image
    ''' <summary>
    ''' Normal, hover and pressed backgrounds shared by both Cancel and Add.
    ''' </summary>
    Dim imgBtn普通 As Image 'button按鈕圖片
    Dim imgBtn經過 As Image
    Dim imgBtn按下 As Image
    Dim btn_close_nor As Image
    Dim btn_close_over As Image
    Dim btn_close_press As Image
    Dim 對話方塊標題 As String = "Liberator Control Center" 'msgbox表頭
    ''' <summary>
    ''' 0 while the drop-down list is closed and 1 while it is open; btnTemplate_MouseUp flips it,
    ''' and a release on a row sets it back to 0.
    ''' </summary>
    Dim comboboxflag As Integer = 0 'combobox閉開合狀態
    ''' <summary>
    ''' Visible row last hovered, 1 for Label5 through 4 for Label8; it is 0 until some row has been
    ''' hovered.
    ''' </summary>
    Dim profile序列 As Integer = 0
    Public Msg As String = ""
    ''' <summary>
    ''' True between a press and a release on the thumb; only then does mouse movement drag it.
    ''' </summary>
    Dim 卷軸啟動 As Boolean = False
    ''' <summary>
    ''' Thumb-relative Y of the last drag step, reset to 0 on release.
    ''' </summary>
    Dim 上次卷軸點選座標 As Integer 'Y座標
    ''' <summary>
    ''' Scroll offset: value is the first visible entry of a list counted with the None row, kept
    ''' between 0 and Max by every handler that changes it.
    ''' </summary>
    Dim 卷軸 As my卷軸
    ''' <summary>
    ''' Time of the last drag step, used to throttle 卷軸移動; it is set at load, so the first drag step
    ''' can come no sooner than 100 ms after load.
    ''' </summary>
    Dim 滑鼠所在項目上次繪製時間 As DateTime

    Private Sub FrmAddProfile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TransparencyKey = BackColor
        ' Suffixes start at 2, so candidates run New_profile, New_profile(2), New_profile(3) and
        ' so on; the first name with no file in userProfile becomes the suggestion.
        Dim 新檔名編號 As Integer = 2
        If File.Exists(Application.StartupPath & "\userProfile\New_profile.profile") Then
            Do
                If File.Exists(Application.StartupPath & "\userProfile\New_profile(" & 新檔名編號.ToString & ").profile") Then
                    新檔名編號 += 1
                Else
                    txtProfile名稱.Text = "New_profile(" & 新檔名編號.ToString & ")"
                    Exit Do
                End If
            Loop
        Else
            txtProfile名稱.Text = "New_profile"
        End If
        寫入紀錄檔("進入Add profile")
        讀取圖形檔案()
        ' With N entries in AL頁籤列表 the highest offset is N - 3: seven entries give Max 4. When
        ' that is 0 or less, the scroll fields are not set here.
        Dim 卷軸最大值 As Integer = AL頁籤列表.Count - 3
        滑鼠所在項目上次繪製時間 = Now

        If 卷軸最大值 > 0 Then
            With 卷軸
                .value = 0
                .min = 0
                .Max = 卷軸最大值
            End With
        End If
    End Sub

    ''' <summary>
    ''' Loads the nine button images from the export folder beside the program; if a file is
    ''' missing, Image.FromFile throws.
    ''' </summary>
    Private Sub 讀取圖形檔案()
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
    Private Sub FrmAddProfile_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        釋放圖片(btn_import_nor, btn_import_over, btn_import_press, imgBtn普通, imgBtn經過, imgBtn按下, btn_close_nor, btn_close_over, btn_close_press)
    End Sub

    Private Sub btnX_Click(sender As Object, e As EventArgs) Handles btnX.Click
    End Sub

    Private Sub btnX_MouseDown(sender As Object, e As MouseEventArgs) Handles btnX.MouseDown
        btnX.Image = btn_close_press
    End Sub

    Private Sub btnX_MouseEnter(sender As Object, e As EventArgs) Handles btnX.MouseEnter
        btnX.Image = btn_close_over
    End Sub

    Private Sub btnX_MouseLeave(sender As Object, e As EventArgs) Handles btnX.MouseLeave
        btnX.Image = btn_close_nor
    End Sub

    ''' <summary>
    ''' MouseUp goes to the control that got the press, so releasing after dragging off the button
    ''' still closes the dialog.
    ''' </summary>
    Private Sub btnX_MouseUp(sender As Object, e As MouseEventArgs) Handles btnX.MouseUp
        Me.Close()
    End Sub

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
        '取消按鈕
        Me.Close()
    End Sub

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

    ''' <summary>
    ''' The image is reset because the press has ended. The dialog opens in the program folder, and
    ''' a chosen path is put in txt檔名 and read with 讀出檔案 at 0, the same call a pick from the list
    ''' makes.
    ''' </summary>
    Private Sub btn瀏覽檔案_MouseUp(sender As Object, e As MouseEventArgs) Handles btn瀏覽檔案.MouseUp
        btn瀏覽檔案.Image = btn_import_nor
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            txt檔名.Text = OpenFileDialog1.FileName
            Call 讀出檔案(txt檔名.Text, 0)
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

    End Sub

    Private Sub btnAdd_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAdd.MouseDown
        btnAdd.Image = imgBtn按下
    End Sub

    Private Sub btnAdd_MouseEnter(sender As Object, e As EventArgs) Handles btnAdd.MouseEnter
        btnAdd.Image = imgBtn經過
    End Sub

    Private Sub btnAdd_MouseLeave(sender As Object, e As EventArgs) Handles btnAdd.MouseLeave
        btnAdd.Image = imgBtn普通
    End Sub

    Private Sub btnAdd_MouseUp(sender As Object, e As MouseEventArgs) Handles btnAdd.MouseUp
        btnAdd.Image = imgBtn普通
        'ADD按鈕
        If txtProfile名稱.Text = "" Then
            Exit Sub
        End If
        ' The typed name is used as is to form userProfile\<name>.profile, and an existing file is
        ' replaced only after the user answers Yes.
        Dim profilePath As String = Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile"
        If File.Exists(profilePath) = True Then
            If MsgBox("Attention! the file already exists!do you want to overwrite it?", MsgBoxStyle.YesNo, 對話方塊標題) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        ' The literal None is the list's first row and means no template, so a blank profile is
        ' written; any other text is handed to 寫入檔案 with the same target path.
        If txt檔名.Text = "None" Then
            寫入空白檔案(profilePath)
        Else
            寫入檔案(profilePath)
        End If
        Me.Close()

    End Sub

    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        ' Only points left of x 328 pick a row; the hover strip is shown even when y falls outside
        ' every band.
        If e.X < 328 Then
            pop_combobox_list_hover.Visible = True
            ' Rows are 30 pixels tall from y 31, so y 45 is row 1 and y 100 is row 3. The bounds
            ' are strict, so y exactly 62, 92 or 122 changes nothing. The strip moves to y 167
            ' plus 30 per row below the first, which puts row 3 at 227.
            If e.Y > 31 And e.Y < 62 Then
                profile序列 = 1
                Label5.BackColor = Color.FromArgb(101, 25, 247)
                Label6.BackColor = Color.FromArgb(34, 36, 40)
                Label7.BackColor = Color.FromArgb(34, 36, 40)
                Label8.BackColor = Color.FromArgb(34, 36, 40)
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
        End If
    End Sub

    ''' <summary>
    ''' A row hovered on its label is the row that a release there takes, as over PictureBox1.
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
    ''' Wheel up moves one entry toward the top, clamped at 0. Wheel down moves one entry only when
    ''' userProfile holds more than three files of any extension, clamped at Max.
    ''' </summary>
    Private Sub ScrollBar_MouseWheel(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseWheel, PictureBox1.MouseWheel, _
        pop_combobox_list_hover.MouseWheel, Label8.MouseWheel, Label7.MouseWheel, Label6.MouseWheel, Label5.MouseWheel

        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")
        If e.Delta > 0 Then
            卷軸.value -= 1
            If 卷軸.value < 0 Then
                卷軸.value = 0
            End If
        ElseIf e.Delta < 0 Then
            If files.Length > 3 Then
                卷軸.value += 1
                If 卷軸.value > 卷軸.Max Then
                    卷軸.value = 卷軸.Max
                End If
            End If
        End If
        ' The thumb runs on a 68-pixel track from y 167 in steps of 68 \ Max pixels, using integer
        ' division. With Max 4 a step is 17, so value 2 puts the thumb at 201, and the last step
        ' is pinned to 237 rather than 235. Testing for Max first also keeps 68 \ 0 from running
        ' when Max and value are both 0.
        If 卷軸.value = 卷軸.Max Then
            ScrollBar.Location = New Point(526, 237)
        Else
            ScrollBar.Location = New Point(526, 167 + 卷軸.value * (68 \ 卷軸.Max))
        End If
        Call 列出所有樣板()
    End Sub

    Private Sub ScrollBar_MouseDown(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseDown
        卷軸啟動 = True
    End Sub

    Private Sub ScrollBar_MouseUp(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseUp
        卷軸啟動 = False
        上次卷軸點選座標 = 0
    End Sub

    Private Sub ScrollBar_MouseMove(sender As Object, e As MouseEventArgs) Handles ScrollBar.MouseMove
        If 卷軸啟動 = True Then
            卷軸移動(e.Y)
        End If
    End Sub


    ''' <summary>
    ''' A click on the list area compares its y, shifted by 135, with the thumb's top. A click above
    ''' steps one entry up, a click below steps one down, and an exact match does nothing. Stepping
    ''' down here needs more than four files, one more than the wheel needs.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")
        If e.Y + 135 < ScrollBar.Location.Y Then
            卷軸.value -= 1
            If 卷軸.value < 0 Then
                卷軸.value = 0
            End If
        ElseIf e.Y + 135 > ScrollBar.Location.Y Then
            If (files.Length - 1) > 3 Then
                卷軸.value += 1
                If 卷軸.value > 卷軸.Max Then
                    卷軸.value = 卷軸.Max
                End If
            End If
        End If
        ' Same thumb placement as the wheel handler.
        If 卷軸.value = 卷軸.Max Then
            ScrollBar.Location = New Point(526, 237)
        Else
            ScrollBar.Location = New Point(526, 167 + 卷軸.value * (68 \ 卷軸.Max))
        End If
        Call 列出所有樣板()
    End Sub

    ''' <summary>
    ''' Every thumb move refills the labels here, which is how a drag through 卷軸移動 updates the list.
    ''' </summary>
    Private Sub ScrollBar_LocationChanged(sender As Object, e As EventArgs) Handles ScrollBar.LocationChanged
        Call 列出所有樣板()
    End Sub

    ''' <summary>
    ''' Closing the list hides all of its parts and resets comboboxflag, so the next press on
    ''' btnTemplate opens it again.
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
        ' profile序列 picks the label; any value other than 1 to 3, including 0 when no row was
        ' hovered, takes Label8.
        If profile序列 = 1 Then
            txt檔名.Text = Label5.Text
        ElseIf profile序列 = 2 Then
            txt檔名.Text = Label6.Text
        ElseIf profile序列 = 3 Then
            txt檔名.Text = Label7.Text
        Else
            txt檔名.Text = Label8.Text
        End If
        ' None is shown grey like its row, and any other name is shown white.
        If String.Compare(txt檔名.Text, "None") = 0 Then
            txt檔名.ForeColor = Color.FromArgb(130, 130, 130)
        Else
            txt檔名.ForeColor = Color.White
        End If
        讀出檔案(Application.StartupPath & "\userProfile\" & txt檔名.Text & ".profile", 0)
    End Sub

    ''' <summary>
    ''' The arrow button and the name box both toggle the list.
    ''' </summary>
    Private Sub btnTemplate_MouseUp(sender As Object, e As MouseEventArgs) Handles btnTemplate.MouseUp, txt檔名.MouseUp
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")

        '樣板清單combobox
        If comboboxflag = 0 Then
            comboboxflag = 1
            ' The thumb appears only with more than three files in userProfile, counting every
            ' file whatever its extension.
            If files.Length > 3 Then
                ScrollBar.Visible = True
            End If
            PictureBox1.Visible = True
            Label5.Visible = True
            ' The None row is always shown, plus one row per file up to three, each row 30 pixels
            ' tall, so the background is 90, 120 or 150 high. With no files only None shows and
            ' the height stays as it was.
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
            ' Highlights are cleared so no row looks hovered when the list opens, although
            ' profile序列 keeps its last value.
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
        Call 列出所有樣板()
    End Sub

    ''' <summary>
    ''' Rows show a virtual list whose entry 0 is None and whose entry k is files(k - 1); row r
    ''' shows entry value + r. At value 0, Label5 is None and Label6 to Label8 take files 0 to 2; at
    ''' value 2, Label5 to Label8 take files 1 to 4.
    ''' </summary>
    Private Sub 列出所有樣板()
        ' GetFiles returns every file in the folder; a row whose file lacks a .profile extension
        ' keeps its old text.
        Dim files() As String = IO.Directory.GetFiles(Application.StartupPath & "\userProfile\")

        Dim i As Integer
        If 卷軸.value = 0 Then
            ' With one or two files i is still 0, so only files(0) is tested for the extension
            ' before the labels are set; with no files no label changes.
            If files.Length < 3 Then
                Select Case files.Length
                    Case 1
                        If IO.Path.GetExtension(files(i)).ToLower = ".profile" Then
                            Label5.Text = "None"
                            Label5.ForeColor = Color.FromArgb(130, 130, 130)
                            Label6.Text = IO.Path.GetFileNameWithoutExtension(files(0))
                        End If
                    Case 2
                        If IO.Path.GetExtension(files(i)).ToLower = ".profile" Then
                            Label5.Text = "None"
                            Label5.ForeColor = Color.FromArgb(130, 130, 130)
                            Label6.Text = IO.Path.GetFileNameWithoutExtension(files(0))
                            Label7.Text = IO.Path.GetFileNameWithoutExtension(files(1))
                        End If
                End Select
            Else
                For i = 0 To 2
                    If IO.Path.GetExtension(files(i)).ToLower = ".profile" Then
                        Label5.Text = "None"
                        Label5.ForeColor = Color.FromArgb(130, 130, 130)
                        If i = 0 Then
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
            ' Label5 turns white here because it now shows a file, and it goes back to grey only
            ' when value returns to 0. The fourth read reaches files(value + 2), so value must
            ' stay at or below the file count minus 3.
            For i = 0 To 3
                If IO.Path.GetExtension(files(i + 卷軸.value - 1)).ToLower = ".profile" Then
                    If i = 0 Then
                        Label5.Text = IO.Path.GetFileNameWithoutExtension(files(i + 卷軸.value - 1))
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
    ''' Drags the thumb. Y is relative to the thumb. The last Y is 0 after release, so the first
    ''' move is measured from the thumb's top; when the thumb moves, the last Y moves with it.
    ''' </summary>
    Private Function 卷軸移動(Y座標 As Integer) As Boolean
        ' Holds pixels per step at first, then is reused for the number of steps moved.
        Dim 每格座標 As Integer
        ' At most one step every 100 ms. With Max 0 there is nothing to scroll.
        If 卷軸.Max = 0 OrElse Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then
            Return False
        End If

        每格座標 = 68 \ 卷軸.Max
        ' A drag shorter than one step is ignored without updating the last Y, so small moves add
        ' up until they reach a full step.
        If Math.Abs(上次卷軸點選座標 - Y座標) < 每格座標 Then
            Return False
        End If
        ' Moves count in whole steps: with Max 4, a step is 17 pixels, and a 40-pixel drag down
        ' moves 2 entries.
        If 上次卷軸點選座標 < Y座標 Then
            If 卷軸.value < 卷軸.Max Then
                每格座標 = Math.Abs(上次卷軸點選座標 - Y座標) \ 每格座標
                卷軸.value += 每格座標
            End If
            If 卷軸.value > 卷軸.Max Then
                卷軸.value = 卷軸.Max
            End If
            上次卷軸點選座標 = Y座標
        Else
            If 卷軸.value <> 0 Then
                每格座標 = Math.Abs(上次卷軸點選座標 - Y座標) \ 每格座標
                卷軸.value -= 每格座標
            End If
            If 卷軸.value < 0 Then
                卷軸.value = 0
            End If
            上次卷軸點選座標 = Y座標
        End If
        ' The thumb's own movement is taken off the last Y. After the thumb drops 34 pixels from
        ' 167 to 201, a last Y of 40 becomes 6, the same pointer position measured from the
        ' thumb's new top.
        Dim 原位置 As Integer = ScrollBar.Top
        If 卷軸.value = 卷軸.Max Then
            ScrollBar.Location = New Point(526, 237)
        Else
            ScrollBar.Location = New Point(526, 167 + 卷軸.value * (68 \ 卷軸.Max))
        End If
        上次卷軸點選座標 -= ScrollBar.Top - 原位置
        滑鼠所在項目上次繪製時間 = Now
        ' Every path returns False, and ScrollBar_MouseMove ignores the result.
        Return False
    End Function

End Class
