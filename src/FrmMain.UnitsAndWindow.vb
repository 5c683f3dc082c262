' Event handlers for the main window's device picker, profile list, inline rename, tooltips and
' title-bar buttons. The picker works as a toggle: a click on the closed box opens PictureBox3
' with one row per 35 px of its height. Hovering a row stores its number in 機台, and a click on any
' row then loads that row's profile file from the userProfile folder. 機台comboboxflag records
' whether the list is open, and every path that closes the list resets it to 0. The refresh button
' and the rename box reload profile files through the same read-and-redraw steps as a selection.
Imports System.IO

Partial Public Class FrmMain
    Inherits Form

#Region "機台下拉式選單"

    ''' <summary>
    ''' Rows are 35 px tall and start at Y = 0, so the row is found from e.Y alone. The bounds are
    ''' strict, so Y exactly 35, 70 or 105 matches no branch and the previous highlight stays. The
    ''' chosen row gets the highlight background and white text, and every other row goes back to
    ''' its own colour. The hover bar moves to 80 + 35 × (row − 1), for example 150 for row 3.
    ''' </summary>
    Private Sub PictureBox3_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseMove
        If e.Y > 0 Then combobox_list_hover.Visible = True '如果滑鼠有進入
        If e.Y > 0 And e.Y < 35 Then
            機台 = 1
            Liberator1.BackColor = Color.FromArgb(101, 25, 247)
            Liberator2.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1_profile.BackColor = Color.FromArgb(101, 25, 247)
            Liberator2_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator2.ForeColor = Color.FromArgb(72, 182, 255)
            Liberator3.ForeColor = Color.FromArgb(10, 100, 255)
            Liberator4.ForeColor = Color.FromArgb(157, 241, 61)
            Liberator1_profile.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator2_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator3_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator4_profile.ForeColor = Color.FromArgb(180, 168, 198)
            combobox_list_hover.Location = New Point(856, 80)
        ElseIf e.Y > 35 And e.Y < 70 Then
            機台 = 2
            Liberator1.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2.BackColor = Color.FromArgb(101, 25, 247)
            Liberator3.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2_profile.BackColor = Color.FromArgb(101, 25, 247)
            Liberator3_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1.ForeColor = Color.FromArgb(145, 0, 255)
            Liberator2.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator3.ForeColor = Color.FromArgb(10, 100, 255)
            Liberator4.ForeColor = Color.FromArgb(157, 241, 61)
            Liberator1_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator2_profile.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator3_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator4_profile.ForeColor = Color.FromArgb(180, 168, 198)
            combobox_list_hover.Location = New Point(856, 115)
        ElseIf e.Y > 70 And e.Y < 105 Then
            機台 = 3
            Liberator3.BackColor = Color.FromArgb(101, 25, 247)
            Liberator1.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3_profile.BackColor = Color.FromArgb(101, 25, 247)
            Liberator4_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1.ForeColor = Color.FromArgb(145, 0, 255)
            Liberator2.ForeColor = Color.FromArgb(72, 182, 255)
            Liberator3.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator4.ForeColor = Color.FromArgb(157, 241, 61)
            Liberator1_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator2_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator3_profile.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator4_profile.ForeColor = Color.FromArgb(180, 168, 198)
            combobox_list_hover.Location = New Point(856, 150)
        ElseIf e.Y > 105 And e.Y < 140 Then
            機台 = 4
            Liberator4.BackColor = Color.FromArgb(101, 25, 247)
            Liberator1.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4_profile.BackColor = Color.FromArgb(101, 25, 247)
            Liberator1.ForeColor = Color.FromArgb(145, 0, 255)
            Liberator2.ForeColor = Color.FromArgb(72, 182, 255)
            Liberator3.ForeColor = Color.FromArgb(10, 100, 255)
            Liberator4.ForeColor = Color.FromArgb(255, 255, 255)
            Liberator1_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator2_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator3_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator4_profile.ForeColor = Color.FromArgb(255, 255, 255)
            combobox_list_hover.Location = New Point(856, 185)
        End If

    End Sub

    ''' <summary>
    ''' Opens the list when closed and closes it when open. Only rows that fit in PictureBox3's
    ''' current height are shown. A height of 70, for example, shows rows 1 and 2. Any height other
    ''' than 35, 70, 105 or 140 leaves all four rows hidden.
    ''' </summary>
    Private Sub Profile_combobox_MouseUp(sender As Object, e As MouseEventArgs) Handles Profile_combobox.MouseUp, Profile_combobox_drop.MouseUp, Liberator0.MouseUp, Liberator0_profile.MouseUp
        If 機台comboboxflag = 0 Then '第一次點 啟動下拉式清單
            機台comboboxflag = 1
            PictureBox3.Visible = True
            If PictureBox3.Height = 35 Then
                Liberator1.Visible = True
                Liberator1_profile.Visible = True

            ElseIf PictureBox3.Height = 70 Then
                Liberator1.Visible = True
                Liberator1_profile.Visible = True

                Liberator2.Visible = True
                Liberator2_profile.Visible = True

            ElseIf PictureBox3.Height = 105 Then
                Liberator1.Visible = True
                Liberator1_profile.Visible = True

                Liberator2.Visible = True
                Liberator2_profile.Visible = True

                Liberator3.Visible = True
                Liberator3_profile.Visible = True

            ElseIf PictureBox3.Height = 140 Then
                Liberator1.Visible = True
                Liberator1_profile.Visible = True

                Liberator2.Visible = True
                Liberator2_profile.Visible = True

                Liberator3.Visible = True
                Liberator3_profile.Visible = True

                Liberator4.Visible = True
                Liberator4_profile.Visible = True

            Else
                Liberator1.Visible = False
                Liberator2.Visible = False
                Liberator3.Visible = False
                Liberator4.Visible = False
                Liberator1_profile.Visible = False
                Liberator2_profile.Visible = False
                Liberator3_profile.Visible = False
                Liberator4_profile.Visible = False
            End If

            ' Opening clears every row's background, so no row looks selected until the mouse
            ' moves over one.
            Liberator1.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4.BackColor = Color.FromArgb(28, 30, 35)
            Liberator1_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator2_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator3_profile.BackColor = Color.FromArgb(28, 30, 35)
            Liberator4_profile.BackColor = Color.FromArgb(28, 30, 35)
        Else
            機台comboboxflag = 0
            ' On closing, each row's text colour is set back to its resting colour, undoing any
            ' white highlight left by hovering.
            Liberator1.ForeColor = Color.FromArgb(145, 0, 255)
            Liberator2.ForeColor = Color.FromArgb(72, 182, 255)
            Liberator3.ForeColor = Color.FromArgb(10, 100, 255)
            Liberator4.ForeColor = Color.FromArgb(157, 241, 61)
            Liberator1_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator2_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator3_profile.ForeColor = Color.FromArgb(180, 168, 198)
            Liberator4_profile.ForeColor = Color.FromArgb(180, 168, 198)
            PictureBox3.Visible = False
            Liberator1.Visible = False
            Liberator2.Visible = False
            Liberator3.Visible = False
            Liberator4.Visible = False
            Liberator1_profile.Visible = False
            Liberator2_profile.Visible = False
            Liberator3_profile.Visible = False
            Liberator4_profile.Visible = False
            combobox_list_hover.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' A click on the empty part of the list closes it without choosing a device, leaving 機台 at
    ''' whatever the last hover set.
    ''' </summary>
    Private Sub PictureBox3_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseUp
        機台comboboxflag = 0
        PictureBox3.Visible = False
        Liberator1.Visible = False
        Liberator2.Visible = False
        Liberator3.Visible = False
        Liberator4.Visible = False
        Liberator1_profile.Visible = False
        Liberator2_profile.Visible = False
        Liberator3_profile.Visible = False
        Liberator4_profile.Visible = False
        combobox_list_hover.Visible = False
    End Sub

    ''' <summary>
    ''' The row is taken from 機台 as set by the last hover, not from sender. A click on the hover bar
    ''' or on any row therefore loads the same device.
    ''' </summary>
    Private Sub combobox_list_hover_MouseUp(sender As Object, e As MouseEventArgs) Handles combobox_list_hover.MouseUp, Liberator1.MouseUp, Liberator1_profile.MouseUp, Liberator2.MouseUp, Liberator2_profile.MouseUp, Liberator3.MouseUp, Liberator3_profile.MouseUp, Liberator4.MouseUp, Liberator4_profile.MouseUp
        Dim path As String
        Dim ii As Integer
        機台comboboxflag = 0

        PictureBox3.Visible = False
        Liberator1.Visible = False
        Liberator2.Visible = False
        Liberator3.Visible = False
        Liberator4.Visible = False
        Liberator1_profile.Visible = False
        Liberator2_profile.Visible = False
        Liberator3_profile.Visible = False
        Liberator4_profile.Visible = False
        combobox_list_hover.Visible = False

        選定巨集項目 = 20

        ' The name is built as "<n>P <profile text>", so the first three characters are always the
        ' device prefix for devices 1 to 9.
        Dim 機台profile名稱 As String

        If 機台 = 1 Then
            機台profile名稱 = 機台.ToString + "P " + Liberator1_profile.Text
            Liberator0.ForeColor = Color.FromArgb(145, 0, 255)
        ElseIf 機台 = 2 Then
            機台profile名稱 = 機台.ToString + "P " + Liberator2_profile.Text
            Liberator0.ForeColor = Color.FromArgb(72, 182, 255)
        ElseIf 機台 = 3 Then
            機台profile名稱 = 機台.ToString + "P " + Liberator3_profile.Text
            Liberator0.ForeColor = Color.FromArgb(10, 100, 255)
        Else
            機台profile名稱 = 機台.ToString + "P " + Liberator4_profile.Text
            Liberator0.ForeColor = Color.FromArgb(157, 241, 61)
        End If

        ' A length of 3 or less means the row's profile label was empty. For example, "2P " has
        ' length 3 and is rejected here, while "2P FPS" has length 6 and passes.
        If 機台profile名稱.Length <= 3 Then 寫入紀錄檔("load profile setting error!! : " + 機台profile名稱) : Exit Sub

        ' Substring(3) removes the "<n>P " prefix. "2P FPS" becomes "FPS", which is then used as
        ' the file name.
        Try
            目前第幾台設備 = 機台
            機台profile名稱 = 機台profile名稱.Substring(3)
        Catch ex As Exception
            txtErrorMessage.Text = "select error"
            寫入紀錄檔("load profile selectedindex! : " + ex.Message)
            Exit Sub
        End Try
        ' The closed box shows the device as "<n>P" in that device's own colour, set above, next
        ' to the bare profile name.
        Liberator0.Text = 機台.ToString + "P"
        '裡面會顯示幾號機台跟它的profile名稱
        Liberator0.BackColor = Color.FromArgb(28, 30, 35)
        Liberator0.Visible = True
        Liberator0_profile.Text = 機台profile名稱
        Liberator0_profile.BackColor = Color.FromArgb(28, 30, 35)
        Liberator0_profile.Visible = True
        Liberator1.ForeColor = Color.FromArgb(145, 0, 255)
        Liberator2.ForeColor = Color.FromArgb(72, 182, 255)
        Liberator3.ForeColor = Color.FromArgb(10, 100, 255)
        Liberator4.ForeColor = Color.FromArgb(157, 241, 61)
        Liberator1_profile.ForeColor = Color.FromArgb(180, 168, 198)
        Liberator2_profile.ForeColor = Color.FromArgb(180, 168, 198)
        Liberator3_profile.ForeColor = Color.FromArgb(180, 168, 198)
        Liberator4_profile.ForeColor = Color.FromArgb(180, 168, 198)
        path = Application.StartupPath + "\userProfile\" + 機台profile名稱 + ".profile" '把profile存放目錄寫死

        ' If the file is missing, the header has already been updated but the form keeps the data
        ' of the previous profile.
        If Not File.Exists(path) Then  '確認檔案存在
            txtErrorMessage.Text = "file not found"
            Exit Sub
        Else
            Try 'read profile
                讀出檔案(path, 0) ' eventargumemt 0 is for clear form data ,adding item does not requires it
                txtProfile名稱.Text = 機台profile名稱
                ' The macro names come from profile巨集名稱, which the file read has just filled.
                ' Index 0 is the left button, 1 the right and 2 the middle.
                btn巨集1.Text = "  Left      / " + profile巨集名稱(0)
                btn巨集2.Text = "  Right   / " + profile巨集名稱(1)
                btn巨集3.Text = "  Middle/ " + profile巨集名稱(2)
                ' Tag = 1 marks the macro button that is currently selected. A load always starts
                ' with the left button selected, and the check further down reads these tags to
                ' pick the button area to draw.
                btn巨集1.Tag = 1
                btn巨集2.Tag = 0
                btn巨集3.Tag = 0
                ' Only the editor page that is currently open is redrawn: the macro list of button
                ' 1, 2 or 3, or the colour palette for the LED page.
                If 目前正在編輯位置 = my位置.Button1 Then
                    繪製巨集內容(profileButton1內容, 0)
                ElseIf 目前正在編輯位置 = my位置.Button2 Then
                    繪製巨集內容(profileButton2內容, 0)
                ElseIf 目前正在編輯位置 = my位置.Button3 Then
                    繪製巨集內容(profileButton3內容, 0)
                ElseIf 目前正在編輯位置 = my位置.LED Then
                    更新調色盤頁面()
                End If
            Catch ex As Exception
                txtErrorMessage.Text = "Read error"
                寫入紀錄檔("load profile setting error!! : " + ex.Message)
                Exit Sub
            End Try

            '--------------確認目前是在哪一頁------與button1 onclick 和剪貼list相同---------
            For ii = 0 To AL頁籤列表.Count - 1
                If txtProfile名稱.Text = AL頁籤列表.Item(ii) Then
                    目前選中的profile位置 = ii
                    繪製profile列表()
                    Exit For
                End If
            Next

            ' Draws the button area for whichever macro button is tagged as selected. Index 0, 1
            ' or 2 matches Left, Right or Middle.
            If btn巨集1.Tag = 1 Then
                繪製按鈕區域(0, 2, True)
            ElseIf btn巨集2.Tag = 1 Then
                繪製按鈕區域(1, 2, True)
            Else
                繪製按鈕區域(2, 2, True)
            End If
            '把default的整個清空
            If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
                ' Only for the profile named exactly "Default", the colour picker is cleared and
                ' the product image is redrawn over it at 380 × 495, and the result is shown in
                ' the preview box.
                G挑選顏色.Clear(Color.FromArgb(104, 220, 255))
                G挑選顏色.DrawImage(img_liberator_light_color, 0, 0, 380, 495)
                Pic光線產品照片.Image = BMP挑選顏色
            End If
        End If

    End Sub


    ''' <summary>
    ''' Pressing the button closes any open dropdown before showing the pressed image.
    ''' </summary>
    Private Sub btn問號_MouseDown(sender As Object, e As MouseEventArgs) Handles btn問號.MouseDown
        關閉下拉式選單()
        btn問號.Image = btn_info_press
    End Sub

    Private Sub btn問號_MouseEnter(sender As Object, e As EventArgs) Handles btn問號.MouseEnter
        btn問號.Image = btn_info_over
    End Sub

    Private Sub btn問號_MouseLeave(sender As Object, e As EventArgs) Handles btn問號.MouseLeave
        btn問號.Image = btn_info_nor
    End Sub

    ''' <summary>
    ''' After opening the support page, a Hyperlink.txt beside the executable adds a second target.
    ''' Its whole text is passed unchanged to Explorer.
    ''' </summary>
    Private Sub btn問號_MouseUp(sender As Object, e As MouseEventArgs) Handles btn問號.MouseUp
        Dim path = ""
        btn問號.Image = btn_info_nor

        Shell("Explorer https://www.vendor.example/Gaming-Gear/Liberator-GP10/support", AppWinStyle.NormalFocus)

        If File.Exists(Application.StartupPath + "\Hyperlink.txt") Then
            path = IO.File.ReadAllText(Application.StartupPath + "\Hyperlink.txt")
            Shell("explorer " + path, AppWinStyle.NormalFocus)
        End If

    End Sub

    Private Sub btn底線_MouseDown(sender As Object, e As MouseEventArgs) Handles btn底線.MouseDown
        關閉下拉式選單()
        btn底線.Image = btn_mini_press
    End Sub

    Private Sub btn底線_MouseEnter(sender As Object, e As EventArgs) Handles btn底線.MouseEnter
        btn底線.Image = btn_mini_over
    End Sub

    Private Sub btn底線_MouseLeave(sender As Object, e As EventArgs) Handles btn底線.MouseLeave
        btn底線.Image = btn_mini_nor
    End Sub

    ''' <summary>
    ''' 是否最小化 records that the window was minimised by this button.
    ''' </summary>
    Private Sub btn底線_MouseUp(sender As Object, e As MouseEventArgs) Handles btn底線.MouseUp
        btn底線.Image = btn_mini_nor
        Me.WindowState = FormWindowState.Minimized
        是否最小化 = True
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
    ''' Disposing the form closes the window directly, with no prompt and no save.
    ''' </summary>
    Private Sub btnX_MouseUp(sender As Object, e As MouseEventArgs) Handles btnX.MouseUp
        btnX.Image = btn_close_nor
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Escape cancels and hides the box. Every key other than Enter is ignored, so typing goes on
    ''' normally.
    ''' </summary>
    Private Sub Profile_rename_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Profile_rename.PreviewKeyDown
        Dim reName As String
        If e.KeyData = Keys.Escape Then
            Profile_rename.Text = ""
            Profile_rename.Visible = False
            Exit Sub
        End If

        If e.KeyData <> Keys.Enter Then
            Exit Sub
        Else
            reName = ""
            reName = Profile_rename.Text
            ' The name "Default" is refused, and the box stays open for another try.
            If String.Compare(reName, "Default") = 0 Then
                Exit Sub
            End If
            ' In VB an empty string equals Nothing, so an empty box also exits here. This check
            ' runs before reName(0), which would fail on an empty string.
            If reName = Nothing Then Exit Sub
            If reName(0) = " " Then Exit Sub '第一個字母不能為空白

            ' If a file with the new name exists and the user agrees, the current profile's file
            ' is deleted and the form's data is written under the new name. Otherwise the current
            ' file is simply renamed on disk.
            If File.Exists(Application.StartupPath + "\userProfile\" + reName + ".profile") Then
                If MsgBox("Attention! the file already exists! do you want to overwrite it?", MsgBoxStyle.YesNo, 對話方塊標題) = MsgBoxResult.Yes Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\userProfile\" + txtProfile名稱.Text + ".profile")
                    寫入檔案(Application.StartupPath + "\userProfile\" + Profile_rename.Text + ".profile")

                Else
                    Profile_rename.Text = ""
                    Profile_rename.Visible = False
                    Exit Sub
                End If
            Else
                FileSystem.Rename(Application.StartupPath + "\userProfile\" + txtProfile名稱.Text + ".profile", Application.StartupPath + "\userProfile\" + reName + ".profile")
            End If
            讀取profile列表()
            繪製profile列表()
            讀出檔案(Application.StartupPath + "\userProfile\" + Profile_rename.Text + ".profile", 0)
            txtProfile名稱.Text = Profile_rename.Text
            Profile_rename.Text = ""
            Profile_rename.Visible = False
        End If
    End Sub
    '----------------bug修復-----------------------------------------------------------------------------------------------------------
    Private Sub Panel按鈕_MouseEnter(sender As Object, e As EventArgs) Handles Panel按鈕.MouseEnter
        ' Moving the mouse into either panel cancels an unfinished rename by hiding and clearing
        ' the box.
        Profile_rename.Text = ""
        Profile_rename.Visible = False
    End Sub
    Private Sub Panel1_MouseEnter(sender As Object, e As EventArgs) Handles Panel1.MouseEnter
        Profile_rename.Text = ""
        Profile_rename.Visible = False
    End Sub
    ''' <summary>
    ''' Each label fills the shared Tips label with its own position, width and text. Leaving the
    ''' label hides Tips again.
    ''' </summary>
    Private Sub Label_Step_MouseEnter(sender As Object, e As EventArgs) Handles Label_Step.MouseEnter
        Tips.Visible = True
        Tips.Location = New Point(688, 193)

        Tips.Size = New Size(218, 19)

        Tips.Text = "Order of execution(Numbers Only)"

    End Sub
    Private Sub Label_Step_MouseLeave(sender As Object, e As EventArgs) Handles Label_Step.MouseLeave
        Tips.Visible = False
    End Sub
    Private Sub Label11_MouseEnter(sender As Object, e As EventArgs) Handles Label11.MouseEnter
        Tips.Visible = True
        Tips.Location = New Point(741, 193)
        Tips.Size = New Size(351, 19)
        Tips.Text = "Keys on the keyboard/mouse(Except for WIN and FN key)"

    End Sub
    Private Sub Label11_MouseLeave(sender As Object, e As EventArgs) Handles Label11.MouseLeave
        Tips.Visible = False
    End Sub
    Private Sub Label16_MouseEnter(sender As Object, e As EventArgs) Handles Label16.MouseEnter
        Tips.Visible = True
        Tips.Location = New Point(825, 193)
        Tips.Size = New Size(323, 19)
        Tips.Text = "Length of time the button is pressed(Numbers Only)"
    End Sub
    Private Sub Label16_MouseLeave(sender As Object, e As EventArgs) Handles Label16.MouseLeave
        Tips.Visible = False
    End Sub
    Private Sub Label15_MouseEnter(sender As Object, e As EventArgs) Handles Label15.MouseEnter
        Tips.Visible = True
        Tips.Location = New Point(859, 193)
        Tips.Size = New Size(237, 19)
        Tips.Text = "Number of executions(Numbers Only)"

    End Sub
    Private Sub Label15_MouseLeave(sender As Object, e As EventArgs) Handles Label15.MouseLeave
        Tips.Visible = False
    End Sub

    Private Sub Label14_MouseEnter(sender As Object, e As EventArgs) Handles Label14.MouseEnter
        Tips.Visible = True
        Tips.Location = New Point(786, 193)
        Tips.Size = New Size(357, 19)
        Tips.Text = "Extended time until next command trigger(Numbers Only)"
    End Sub

    ''' <summary>
    ''' Refresh() repaints at once, so the pressed image shows before any slow work runs on mouse
    ''' up.
    ''' </summary>
    Private Sub btn_fresh_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btn_fresh.MouseDown
        關閉下拉式選單()
        btn_fresh.Image = btn_fresh_press
        btn_fresh.Refresh()
    End Sub

    Private Sub btn_fresh_MouseLeave(sender As Object, e As EventArgs) Handles btn_fresh.MouseLeave

        btn_fresh.Image = btn_fresh_nor
        btn_fresh.Refresh()

    End Sub

    Private Sub btn_fresh_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btn_fresh.MouseMove

        btn_fresh.Image = btn_fresh_over
        btn_fresh.Refresh()

    End Sub

    ''' <summary>
    ''' The list background is restored, and the device connection is checked again. 執行次數 is reset
    ''' to 0 before Timer1 is enabled, so the timer's work starts again from zero.
    ''' </summary>
    Private Sub btn_fresh_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btn_fresh.MouseUp
        PanelProfileList.BackgroundImage = bmp巨集列表
        PanelProfileList.Refresh()
        重新檢查裝置連接狀態()
        執行次數 = 0 '把執行緒暫停
        Timer1.Enabled = True '開始執行緒 '---------------------------------------------------------------------啟動Timer1

        ' Reloads the profile at 目前選中的profile位置 from disk. That index must point inside AL頁籤列表.
        Dim path As String = Application.StartupPath + "\userProfile\" + AL頁籤列表.Item(目前選中的profile位置) + ".profile"
        讀出檔案(path, 0)
        txtProfile名稱.Text = AL頁籤列表.Item(目前選中的profile位置)
        btn巨集1.Text = "  Left      / " + profile巨集名稱(0)
        btn巨集2.Text = "  Right   / " + profile巨集名稱(1)
        btn巨集3.Text = "  Middle/ " + profile巨集名稱(2)
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, 0)
        ElseIf 目前正在編輯位置 = my位置.LED Then
            更新調色盤頁面()
        End If

        ' The macro name is the text after the first "/". "  Right   / Jump" gives " Jump",
        ' keeping the leading space.
        If btn巨集1.Tag = 1 Then
            txt巨集名稱.Text = btn巨集1.Text.Substring(btn巨集1.Text.IndexOf("/") + 1)
        ElseIf btn巨集2.Tag = 1 Then
            txt巨集名稱.Text = btn巨集2.Text.Substring(btn巨集2.Text.IndexOf("/") + 1)
        Else
            txt巨集名稱.Text = btn巨集3.Text.Substring(btn巨集3.Text.IndexOf("/") + 1)
        End If

        If btn巨集1.Tag = 1 Then
            繪製按鈕區域(0, 2, True)
        ElseIf btn巨集2.Tag = 1 Then
            繪製按鈕區域(1, 2, True)
        Else
            繪製按鈕區域(2, 2, True)
        End If
    End Sub

    ''' <summary>
    ''' Clears the hovered-item state. The list is redrawn at most once per 100 ms, so a leave event
    ''' 40 ms after the last redraw only resets the state and skips drawing.
    ''' </summary>
    Private Sub PanelProfileList_MouseLeave(sender As Object, e As EventArgs) Handles PanelProfileList.MouseLeave
        滑鼠所在項目 = -1
        滑鼠在新增按鈕 = 0
        profile列表初次flag = 0
        If Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then Exit Sub
        滑鼠所在項目上次繪製時間 = Now
        繪製profile列表()
    End Sub

    ''' <summary>
    ''' A mouse press on these panels or on the product image closes any open dropdown.
    ''' </summary>
    Private Sub Panel光線_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel光線.MouseDown, Panel按鈕.MouseDown, Pic光線產品照片.MouseDown
        關閉下拉式選單()

    End Sub


    '巨集tips停留
    Private Sub Label14_MouseLeave(sender As Object, e As EventArgs) Handles Label14.MouseLeave
        Tips.Visible = False
    End Sub

    ''' <summary>
    ''' When 排序flag is set, the macro list of the button being edited is sorted and redrawn the next
    ''' time the mouse enters the input area. The flag is cleared even on the LED page, where
    ''' nothing is sorted.
    ''' </summary>
    Private Sub pic巨集輸入_MouseEnter(sender As Object, e As EventArgs) Handles pic巨集輸入.MouseEnter
        If 排序flag = 1 Then
            If 目前正在編輯位置 = my位置.Button1 Then
                排序巨集(profileButton1內容)
                繪製巨集內容(profileButton1內容, 0)
            ElseIf 目前正在編輯位置 = my位置.Button2 Then
                排序巨集(profileButton2內容)
                繪製巨集內容(profileButton2內容, 0)
            ElseIf 目前正在編輯位置 = my位置.Button3 Then
                排序巨集(profileButton3內容)
                繪製巨集內容(profileButton3內容, 0)
            End If
            排序flag = 0
        End If
    End Sub

    ''' <summary>
    ''' Setting the hovered index to -1 before redrawing removes the hover highlight from the macro
    ''' list.
    ''' </summary>
    Private Sub pic巨集輸入_MouseLeave(sender As Object, e As EventArgs) Handles pic巨集輸入.MouseLeave
        滑鼠所在巨集項目 = -1
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, 0)
        End If
    End Sub

    ''' <summary>
    ''' Renaming is disabled while Default is the active profile, and only the left 200 px of the
    ''' list respond. For example, with a row height of 30, a scroll value of 1 and e.Y = 65, pos =
    ''' 65 \ 30 + 1 − 1 = 2. A list of two entries then gives 3 &gt; 2 and the handler exits. This
    ''' range check only runs when the scroll value is 1.
    ''' </summary>
    Private Sub PanelProfileList_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PanelProfileList.MouseDoubleClick
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then Exit Sub
        If e.X < 200 Then
            Dim pos As Integer
            pos = e.Y \ 每行高度 + 卷軸.value - 1 '在[數]第幾行
            If 卷軸.value = 1 Then
                If pos + 1 > AL頁籤列表.Count Then Exit Sub ' 如果在[list裡面]不會超過的 直接離開
            End If
            ' The box is placed on the top edge of the clicked row, found by integer division,
            ' offset 40 px into the list and 18 px down.
            Profile_rename.Location = New Point(PanelProfileList.Left + 40, (e.Y \ 每行高度) * 每行高度 + 18)
            Profile_rename.Visible = True
            Profile_rename.Focus()
            讀取profile列表()
            繪製profile列表()

        End If
    End Sub

    ''' <summary>
    ''' Timer4 works one-shot: it hides both pop-up images and their texts, then disables itself
    ''' until it is enabled again.
    ''' </summary>
    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        img_pop_up_text.Visible = False
        img_pop_up.Visible = False
        img_pop_up_text1.Visible = False
        img_pop_up1.Visible = False
        Timer4.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' Gives row 1 the same highlight and hover bar position as the first branch of
    ''' PictureBox3_MouseMove, and also shows the hover bar.
    ''' </summary>
    Private Sub Liberator1_MouseMove(sender As Object, e As MouseEventArgs) Handles Liberator1_profile.MouseMove, Liberator1.MouseMove
        機台 = 1 '這樣會不會更有自由度
        Liberator1.BackColor = Color.FromArgb(101, 25, 247)
        Liberator2.BackColor = Color.FromArgb(28, 30, 35)
        Liberator3.BackColor = Color.FromArgb(28, 30, 35)
        Liberator4.BackColor = Color.FromArgb(28, 30, 35)
        Liberator1_profile.BackColor = Color.FromArgb(101, 25, 247)
        Liberator2_profile.BackColor = Color.FromArgb(28, 30, 35)
        Liberator3_profile.BackColor = Color.FromArgb(28, 30, 35)
        Liberator4_profile.BackColor = Color.FromArgb(28, 30, 35)
        Liberator1.ForeColor = Color.FromArgb(255, 255, 255)
        Liberator2.ForeColor = Color.FromArgb(72, 182, 255)
        Liberator3.ForeColor = Color.FromArgb(10, 100, 255)
        Liberator4.ForeColor = Color.FromArgb(157, 241, 61)
        Liberator1_profile.ForeColor = Color.FromArgb(255, 255, 255)
        Liberator2_profile.ForeColor = Color.FromArgb(180, 168, 198)
        Liberator3_profile.ForeColor = Color.FromArgb(180, 168, 198)
        Liberator4_profile.ForeColor = Color.FromArgb(180, 168, 198)
        combobox_list_hover.Location = New Point(856, 80)
        combobox_list_hover.Visible = True '如果滑鼠有進入
    End Sub

    ''' <summary>
    ''' Rows 2 to 4 get the highlight that PictureBox3_MouseMove gives the same row.
    ''' </summary>
    Private Sub Liberator2_MouseMove(sender As Object, e As MouseEventArgs) Handles Liberator2.MouseMove, Liberator2_profile.MouseMove, Liberator3.MouseMove, Liberator3_profile.MouseMove, Liberator4.MouseMove, Liberator4_profile.MouseMove
        Dim 行 As Integer = 2
        If sender Is Liberator3 Or sender Is Liberator3_profile Then 行 = 3
        If sender Is Liberator4 Or sender Is Liberator4_profile Then 行 = 4
        ' A fake point in the middle of the row is passed to PictureBox3_MouseMove: Y = 行 × 35 −
        ' 17. Row 3 gives 88, which falls in 70–105, and row 4 gives 123, which falls in 105–140.
        PictureBox3_MouseMove(sender, New MouseEventArgs(e.Button, 0, 0, 行 * 35 - 17, 0))
    End Sub

End Class
