' Drives FrmMain's light and macro editing: three light-effect buttons, a brightness and speed
' slider, the export button and a ten-row macro grid. Each is painted into an off-screen bitmap
' through its Graphics object (G1–G3, G亮度速度, G巨集內容), then assigned to a control's Image and
' refreshed. profileLED內容 holds the effect at index 3, speed at 4 and brightness at 5. Macro rows
' live in one of three ArrayLists, chosen by 目前正在編輯位置. A profile named "Default" is read-only: the
' click, mouse-down and mouse-up handlers that edit show a pop-up and start Timer4 instead, and
' the painters switch to dimmed colours. The slider and grid painters drop calls within 50 ms of
' their last draw, and only the slider painter can be forced.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports System.Net.Sockets
Imports FensaNex.Module1
Partial Public Class FrmMain
    Inherits Form

#Region "LED內容"
    ''' <summary>
    ''' Paints the monochrome-light button into BMP1 through G1. It draws a 300×44 background chosen
    ''' by 狀態, then the caption in white only when focused and lavender otherwise, then the icon at
    ''' x 36.
    ''' </summary>
    Private Sub 繪製light按鈕效果1(狀態 As my按鍵狀態)

        Dim f As New Font("微軟正黑體", 12)
        If 狀態 = my按鍵狀態.Focus Then
            G1.DrawImage(img_btn_lightmode_focus, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Normal Then
            G1.DrawImage(img_btn_lightmode_nor, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Hover Then
            G1.DrawImage(img_btn_lightmode_over, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Press Then
            G1.DrawImage(img_btn_lightmode_press, 0, 0, 300, 44)
        End If

        If 狀態 = my按鍵狀態.Focus Then
            G1.DrawString("Monochrome light", f, New SolidBrush(Color.White), 91, 11)
        Else
            G1.DrawString("Monochrome light", f, New SolidBrush(Color.FromArgb(180, 168, 198)), 91, 11)
        End If

        G1.DrawImage(img_ic_monochrome, 36, 0, 44, 44)

        ' Assigning the bitmap and calling Refresh makes the button repaint at once rather than on
        ' the next paint.
        btnLight1.Image = BMP1
        btnLight1.Refresh()
    End Sub

    ''' <summary>
    ''' Draws a light-mode button in 狀態, or focused when its effect is the one in use. On Default
    ''' the buttons show no hover or press.
    ''' </summary>
    Private Sub 繪製light按鈕(button As Object, 狀態 As my按鍵狀態)
        ' The Default reset runs before the focus checks, so on Default the effect in use is still
        ' drawn focused while the others stay Normal.
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then 狀態 = my按鍵狀態.Normal
        If button Is btnLight1 Then
            If profileLED內容(3) = 1 Then 狀態 = my按鍵狀態.Focus
            繪製light按鈕效果1(狀態)
        ElseIf button Is btnLight2 Then
            If profileLED內容(3) = 2 Then 狀態 = my按鍵狀態.Focus
            繪製light按鈕效果2(狀態)
        Else
            If profileLED內容(3) = 3 Then 狀態 = my按鍵狀態.Focus
            繪製light按鈕效果3(狀態)
        End If
    End Sub

    ''' <summary>
    ''' Chooses the effect: 1 monochrome light, 2 monochrome breathing, 3 colorful streamer. Default
    ''' cannot be changed, as on the palette.
    ''' </summary>
    Private Sub btnLight1_Click(sender As Object, e As EventArgs) Handles btnLight1.Click, btnLight2.Click, btnLight3.Click
        ' On Default the pop-up is shown and Timer4 is started with a 1500 ms interval, and the
        ' handler returns before profileLED內容(3) is touched.
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            img_pop_up_text1.Text = "Default can't modify"
            img_pop_up_text1.Visible = True
            img_pop_up1.Visible = True

            With Timer4
                .Enabled = True
                .Interval = 1500
            End With
            Exit Sub
        End If
        ' Index 3 holds the effect number that 繪製light按鈕 compares against and that 繪製亮度和速度 uses to
        ' decide whether to draw the speed bar.
        If sender Is btnLight1 Then
            profileLED內容(3) = 1
        ElseIf sender Is btnLight2 Then
            profileLED內容(3) = 2
        Else
            profileLED內容(3) = 3
        End If
        更新調色盤頁面()
    End Sub

    ''' <summary>
    ''' Closes any open drop-down first, then shows the pressed look. MouseUp is routed to the
    ''' MouseEnter handler below, so a release returns the button to its hover look.
    ''' </summary>
    Private Sub btnLight1_MouseDown(sender As Object, e As MouseEventArgs) Handles btnLight1.MouseDown, btnLight2.MouseDown, btnLight3.MouseDown
        關閉下拉式選單()
        繪製light按鈕(sender, my按鍵狀態.Press)
    End Sub

    Private Sub btnLight1_MouseEnter(sender As Object, e As EventArgs) Handles btnLight1.MouseEnter, btnLight2.MouseEnter, btnLight3.MouseEnter, btnLight1.MouseUp, btnLight2.MouseUp, btnLight3.MouseUp
        繪製light按鈕(sender, my按鍵狀態.Hover)
    End Sub

    Private Sub btnLight1_MouseLeave(sender As Object, e As EventArgs) Handles btnLight1.MouseLeave, btnLight2.MouseLeave, btnLight3.MouseLeave
        繪製light按鈕(sender, my按鍵狀態.Normal)
    End Sub

    ''' <summary>
    ''' Default shows its notices and the disabled palette; any other profile hides them and picks
    ''' from pallete.jpg.
    ''' </summary>
    Private Sub txtProfile名稱_TextChanged(sender As Object, e As EventArgs) Handles txtProfile名稱.TextChanged
        ' Runs on every edit of the profile name, so typing exactly "Default" (a case-sensitive
        ' compare) switches the macro and light panels to their read-only overlays at once.
        Dim 是Default As Boolean = (String.Compare(txtProfile名稱.Text, "Default") = 0)
        Macro_default.Visible = 是Default
        MacroMask.Visible = 是Default
        Macro_default_msg1.Visible = 是Default
        Macro_default_msg2.Visible = 是Default
        Macro_default_msg3.Visible = 是Default
        Macro_default_msg4.Visible = 是Default
        LightMask.Visible = 是Default
        light_default.Visible = 是Default
        Light_default_msg1.Visible = 是Default
        Light_default_msg2.Visible = 是Default
        Light_default_msg3.Visible = 是Default
        Light_default_msg4.Visible = 是Default
        Light_default_msg5.Visible = 是Default
        If 是Default Then
            ' A new palette image is loaded from disk on each change; Image.FromFile throws if the
            ' file is missing.
            bmp調色盤圖片 = Image.FromFile(Application.StartupPath & "/export/pallete_disable.jpg")
        Else
            bmp調色盤圖片 = Image.FromFile(Application.StartupPath & "/export/pallete.jpg")
        End If
    End Sub

    ''' <summary>
    ''' Same layout as 繪製light按鈕效果1, drawn through G2 into BMP2 for the breathing effect.
    ''' </summary>
    Private Sub 繪製light按鈕效果2(狀態 As my按鍵狀態)

        Dim f As New Font("微軟正黑體", 12)
        If 狀態 = my按鍵狀態.Focus Then
            G2.DrawImage(img_btn_lightmode_focus, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Normal Then
            G2.DrawImage(img_btn_lightmode_nor, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Hover Then
            G2.DrawImage(img_btn_lightmode_over, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Press Then
            G2.DrawImage(img_btn_lightmode_press, 0, 0, 300, 44)
        End If


        If 狀態 = my按鍵狀態.Focus Then
            G2.DrawString("Monochrome breathing", f, New SolidBrush(Color.White), 91, 11)
        Else
            G2.DrawString("Monochrome breathing", f, New SolidBrush(Color.FromArgb(180, 168, 198)), 91, 11)
        End If


        ' On Default the caption is drawn a second time in dark grey on top of the first, covering
        ' the white or lavender text.
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
            G2.DrawString("Monochrome breathing", f, New SolidBrush(Color.FromArgb(87, 88, 89)), 91, 11)
        End If


        G2.DrawImage(img_ic_colorfulbreathing, 36, 0, 44, 44)

        btnLight2.Image = BMP2
        btnLight2.Refresh()
    End Sub

    ''' <summary>
    ''' Same layout again, through G3 into BMP3 for the streamer effect; unlike effect 2 it has no
    ''' grey Default caption.
    ''' </summary>
    Private Sub 繪製light按鈕效果3(狀態 As my按鍵狀態)

        Dim f As New Font("微軟正黑體", 12)
        If 狀態 = my按鍵狀態.Focus Then
            G3.DrawImage(img_btn_lightmode_focus, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Normal Then
            G3.DrawImage(img_btn_lightmode_nor, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Hover Then
            G3.DrawImage(img_btn_lightmode_over, 0, 0, 300, 44)
        ElseIf 狀態 = my按鍵狀態.Press Then
            G3.DrawImage(img_btn_lightmode_press, 0, 0, 300, 44)
        End If


        If 狀態 = my按鍵狀態.Focus Then
            G3.DrawString("Colorful streamer", f, New SolidBrush(Color.White), 91, 11)
        Else
            G3.DrawString("Colorful streamer", f, New SolidBrush(Color.FromArgb(180, 168, 198)), 91, 11)
        End If

        G3.DrawImage(img_ic_colorfulstreamer, 36, 0, 44, 44)

        btnLight3.Image = BMP3
        btnLight3.Refresh()
    End Sub


    ''' <summary>
    ''' Paints the brightness bar (track at y 28) into BMP亮度速度, and the speed bar (track at y 86)
    ''' for effects 2 and 3. Calls within 50 ms of the last draw are dropped unless 強制重繪 is True,
    ''' which mouse-up uses so the final value is shown.
    ''' </summary>
    Private Sub 繪製亮度和速度(亮度 As Integer, 速度 As Integer, Optional 強制重繪 As Boolean = False)
        If 強制重繪 = False Then
            If Now.Subtract(上次拖動亮度速度時間).TotalMilliseconds < 50 Then Exit Sub
        End If
        上次拖動亮度速度時間 = Now()

        Dim 顏色1 As Color = Color.FromArgb(189, 60, 247)
        Dim 顏色2 As Color = Color.FromArgb(80, 80, 80)
        ' On Default the filled part turns grey, and the thumbs are left out below.
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then 顏色1 = Color.FromArgb(142, 141, 141)

        ' Values 0–100 map to 0–278 px, rounded when stored in an Integer: brightness 50 gives 139
        ' px, and 45 gives 125.1, stored as 125.
        Dim i亮度長度 As Integer = 亮度 * 2.78
        速度 = 100 - 速度
        Dim i速度長度 As Integer = 速度 * 2.78

        G亮度速度.DrawImage(img_lightAdj, 0, 0, 300, 120)
        ' mask is shown first and hidden only when the speed bar is drawn, so for effect 1 it
        ' stays visible.
        mask.Visible = True

        G亮度速度.FillEllipse(New SolidBrush(顏色1), 0, 28, 5, 5)
        G亮度速度.FillEllipse(New SolidBrush(顏色2), 292, 28, 5, 5)
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
            ' With no thumb on Default, the fill is widened by 9 px to meet the grey part that
            ' starts at length + 10.
            G亮度速度.FillRectangle(New SolidBrush(顏色1), 3, 28, i亮度長度 + 9, 5)
        Else
            G亮度速度.FillRectangle(New SolidBrush(顏色1), 3, 28, i亮度長度, 5)
        End If
        ' The grey part runs from length + 10 for 287 − length px, so it ends at x 297 beside the
        ' right end cap; at 100 it is 9 px wide, starting at 288.
        G亮度速度.FillRectangle(New SolidBrush(顏色2), i亮度長度 + 10, 28, 287 - i亮度長度, 5)
        If String.Compare(txtProfile名稱.Text, "Default") <> 0 Then
            ' The 22 px thumb's left edge sits at the fill length, 9 px above the track.
            G亮度速度.DrawImage(slider_thumb, i亮度長度, 19, 22, 22)
        End If


        If profileLED內容(3) = 2 Or profileLED內容(3) = 3 Then
            G亮度速度.FillEllipse(New SolidBrush(顏色1), 0, 86, 5, 5)
            G亮度速度.FillEllipse(New SolidBrush(顏色2), 292, 86, 5, 5)
            If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
                G亮度速度.FillRectangle(New SolidBrush(顏色1), 3, 86, i速度長度 + 9, 5)
            Else
                G亮度速度.FillRectangle(New SolidBrush(顏色1), 3, 86, i速度長度, 5)
            End If
            G亮度速度.FillRectangle(New SolidBrush(顏色2), i速度長度 + 10, 86, 287 - i速度長度, 5)

            If String.Compare(txtProfile名稱.Text, "Default") <> 0 Then
                G亮度速度.DrawImage(slider_thumb, i速度長度, 77, 22, 22)
            End If
            mask.Visible = False
        End If

        pic亮度速度.Image = BMP亮度速度
        pic亮度速度.Refresh()


    End Sub

    Private Sub pic亮度速度_Click(sender As Object, e As EventArgs) Handles pic亮度速度.Click

    End Sub

    ''' <summary>
    ''' Starts a drag only when the press lands on a track's hit band: y 25–36 for brightness or
    ''' 83–94 for speed. Resetting the timestamp makes 繪製亮度和速度 skip moves for the next 50 ms.
    ''' </summary>
    Private Sub pic亮度速度_MouseDown(sender As Object, e As MouseEventArgs) Handles pic亮度速度.MouseDown
        關閉下拉式選單()

        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
            img_pop_up_text1.Text = "Default can't modify"
            img_pop_up_text1.Visible = True
            img_pop_up1.Visible = True
            With Timer4
                .Enabled = True
                .Interval = 1500
            End With
            Exit Sub
        End If

        If e.Y >= 25 And e.Y <= 36 Then
            is開始拖動亮度 = True
            上次拖動亮度速度時間 = Now()
        ElseIf e.Y >= 83 And e.Y <= 94 Then
            is開始拖動速度 = True
            上次拖動亮度速度時間 = Now()
        End If
    End Sub


    Private Sub pic亮度速度_MouseMove(sender As Object, e As MouseEventArgs) Handles pic亮度速度.MouseMove
        ' The mouse maps 3 px to one unit, clamped to 0–100: e.X 150 gives 50, and anything past x
        ' 300 gives 100.
        Dim i As Integer = e.X \ 3

        If i > 100 Then i = 100
        If i < 0 Then i = 0

        ' Values update only while the pointer stays inside the band where the drag began; the
        ' drag flags stay set until MouseUp clears them.
        If e.Y >= 25 And e.Y <= 36 And is開始拖動亮度 = True Then
            profileLED內容(5) = i
            繪製亮度和速度(profileLED內容(5), profileLED內容(4))
        ElseIf e.Y >= 83 And e.Y <= 94 And is開始拖動速度 = True Then
            ' Speed is saved as 100 − i, so moving right lowers the stored value. e.X 210 gives i
            ' 70 and stores 30, which the painter turns back into a 70-unit bar.
            profileLED內容(4) = 100 - i
            繪製亮度和速度(profileLED內容(5), profileLED內容(4))
        End If

    End Sub

    Private Sub pic亮度速度_MouseUp(sender As Object, e As MouseEventArgs) Handles pic亮度速度.MouseUp
        ' Default shows the img_pop_up pair here, not the img_pop_up1 pair used by MouseDown.
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
            img_pop_up_text.Text = "Default can't modify"
            img_pop_up_text.Visible = True
            img_pop_up.Visible = True
            With Timer4
                .Enabled = True
                .Interval = 1500
            End With

            Exit Sub
        End If

        ' Applies the release position once more with a forced redraw, so a value the 50 ms
        ' throttle skipped during the drag is still stored and painted.
        Dim i As Integer = e.X \ 3
        If i > 100 Then i = 100
        If i < 0 Then i = 0

        If e.Y >= 25 And e.Y <= 36 And is開始拖動亮度 = True Then
            profileLED內容(5) = i
            繪製亮度和速度(profileLED內容(5), profileLED內容(4), True)
        ElseIf e.Y >= 83 And e.Y <= 94 And is開始拖動速度 = True Then
            profileLED內容(4) = 100 - i
            繪製亮度和速度(profileLED內容(5), profileLED內容(4), True)
        End If

        ' Both flags are cleared on any release outside Default, ending the drag even when the
        ' release falls outside the bands.
        is開始拖動亮度 = False
        is開始拖動速度 = False
    End Sub


    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

    End Sub

    Private Sub btnExport_MouseDown(sender As Object, e As MouseEventArgs) Handles btnExport.MouseDown
        關閉下拉式選單()
        btnExport.Image = btn_export_press
        btnExport.Refresh()
    End Sub

    Private Sub btnExport_MouseMove(sender As Object, e As MouseEventArgs) Handles btnExport.MouseMove
        btnExport.Image = btn_export_over
        btnExport.Refresh()
    End Sub

    Private Sub btnExport_MouseLeave(sender As Object, e As EventArgs) Handles btnExport.MouseLeave
        btnExport.Image = btn_export_nor
        btnExport.Refresh()

    End Sub

    ''' <summary>
    ''' Export runs on mouse-up rather than Click. Setting 選定巨集項目 to 20 puts the macro focus frame
    ''' at y 540 on the next grid draw, below the ten 27 px rows.
    ''' </summary>
    Private Sub btnExport_MouseUp(sender As Object, e As MouseEventArgs) Handles btnExport.MouseUp

        btnExport.Image = btn_export_nor
        btnExport.Refresh()
        選定巨集項目 = 20

        Dim SaveFileDialog2 As New SaveFileDialog()
        ' CreatePrompt asks before a new file is created; the dialog opens in userProfile under
        ' the startup folder, with the .profile filter first.
        SaveFileDialog2.CreatePrompt = True
        SaveFileDialog2.InitialDirectory = Application.StartupPath & "\userProfile\"
        SaveFileDialog2.FileName = "New_profile"
        SaveFileDialog2.Filter = "Profile file (*.profile)|*.profile|All files(*.*)|*.*"

        Try
            If SaveFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
                寫入檔案(SaveFileDialog2.FileName)
            End If

        Catch ex As Exception
            ' A failure in 寫入檔案 is shown to the user and the profile list is not reloaded. On
            ' success or cancel, the list is re-read and redrawn.
            MsgBox(ex.Message)
            Exit Sub

        End Try

        讀取profile列表()
        繪製profile列表()
    End Sub

    Private Sub pic巨集輸入_Click(sender As Object, e As EventArgs) Handles pic巨集輸入.Click

    End Sub

    ''' <summary>
    ''' Rows are 27 px tall and clamped to 0–9, so e.Y 60 hovers row 2 and anything lower than row 9
    ''' hovers row 9. The X is passed on so the painter can show the delete icon while the pointer
    ''' is over it.
    ''' </summary>
    Private Sub pic巨集輸入_MouseDown(sender As Object, e As MouseEventArgs) Handles pic巨集輸入.MouseDown
        關閉下拉式選單()

        Dim i As Integer = e.Y \ 27
        If i < 0 Then i = 0
        If i > 9 Then i = 9

        滑鼠所在巨集項目 = i
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, e.X)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, e.X)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, e.X)
        End If
    End Sub

    ''' <summary>
    ''' Also records the row in 上次滑鼠所在巨集項目, which MouseUp makes the focused row.
    ''' </summary>
    Private Sub pic巨集輸入_MouseMove(sender As Object, e As MouseEventArgs) Handles pic巨集輸入.MouseMove
        Dim i As Integer = e.Y \ 27
        If i < 0 Then i = 0
        If i > 9 Then i = 9
        上次滑鼠所在巨集項目 = i

        滑鼠所在巨集項目 = i
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, e.X)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, e.X)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, e.X)
        End If
    End Sub

    '抓 滑鼠的座標 , 透過文字輸入盒直接輸入
    Private Sub pic巨集輸入_MouseUp(sender As Object, e As MouseEventArgs) Handles pic巨集輸入.MouseUp
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
            img_pop_up_text.Text = "Default can't modify"
            img_pop_up_text.Visible = True
            img_pop_up.Visible = True
            With Timer4
                .Enabled = True
                .Interval = 1500
            End With

            Exit Sub
        End If


        '第幾行
        Me.Text = e.X.ToString + ":" + e.Y.ToString

        Dim i As Integer = e.Y \ 27
        ' Releases above the first row or below the tenth, including the "Limit reached" line, are
        ' ignored.
        If i < 0 Or i >= 10 Then Exit Sub

        '計算這一行Y的實際座標
        Dim j As Integer = (27 * (e.Y \ 27)) + 3

        '決定是哪一格
        Dim 第幾格 As Integer
        Dim k As Integer
        ' Column bands in px: up to 62 step, 63–199 key, 201–279 duration, 281–359 repeat, 366–434
        ' delay, 441–455 delete. k and the width place the text box over that cell's rounded
        ' frame. Releases at x 200, 280, 360–365, 435–440 or 456 and above reach the final Else
        ' and do nothing.
        If e.X <= 62 Then
            第幾格 = 1
            k = 13
            txt輸入框.Width = 41
        ElseIf e.X > 62 And e.X < 200 Then
            第幾格 = 2
            k = 68
            txt輸入框.Width = 125
            txt輸入框.Text = ""
        ElseIf e.X > 200 And e.X < 280 Then
            第幾格 = 3
            k = 205
            txt輸入框.Width = 70
        ElseIf e.X > 280 And e.X < 360 Then
            第幾格 = 4
            k = 286
            txt輸入框.Width = 70
        ElseIf e.X > 365 And e.X < 435 Then
            第幾格 = 5
            k = 367
            txt輸入框.Width = 70
        ElseIf e.X > 440 And e.X < 456 Then
            清空某一行(i)


            '移動資料到前面

            If 目前正在編輯位置 = my位置.Button1 Then
                ' With the row cleared, two bubble passes compact the list, and both index m + 1
                ' up to 9, so the list must hold at least ten items. This first pass sorts by
                ' Val(步驟); Val of an empty step is 0, so cleared rows rise to the front. Nine
                ' passes of nine neighbour swaps are enough for ten items.
                For u As Integer = 0 To 8
                    For m As Integer = 0 To 8
                        Dim 前項巨集 As my巨集 = profileButton1內容.Item(m)
                        Dim 後項巨集 As my巨集 = profileButton1內容.Item(m + 1)
                        '即使按鍵為空,步驟也要空！
                        If Val(前項巨集.步驟) > Val(後項巨集.步驟) Then
                            profileButton1內容.Item(m + 1) = 前項巨集
                            profileButton1內容.Item(m) = 後項巨集
                        End If
                    Next
                Next


                ' The second pass swaps any all-empty item with the one after it, pushing empty
                ' rows to the end while keeping the others in order. Example: steps 3, empty, 1
                ' become empty, 1, 3 after the first pass and 1, 3, empty after this one.
                For u As Integer = 0 To 8
                    For m As Integer = 0 To 8
                        Dim 前項巨集 As my巨集 = profileButton1內容.Item(m)
                        Dim 後項巨集 As my巨集 = profileButton1內容.Item(m + 1)
                        '檢查是不是兩項都是空的！！   其實前項若是空後項也一定是空的！
                        If 前項巨集.步驟 = "" And 前項巨集.按鍵文字 = "" And 前項巨集.duration = "" And 前項巨集.repeat = "" And 前項巨集.delay = "" Then
                            profileButton1內容.Item(m + 1) = 前項巨集
                            profileButton1內容.Item(m) = 後項巨集
                        End If
                    Next
                Next


            ElseIf 目前正在編輯位置 = my位置.Button2 Then
                ' The same two passes as for Button1, run on profileButton2內容.
                For u As Integer = 0 To 8
                    For m As Integer = 0 To 8
                        Dim 前項巨集 As my巨集 = profileButton2內容.Item(m)
                        Dim 後項巨集 As my巨集 = profileButton2內容.Item(m + 1)
                        '即使按鍵為空,步驟也要空！
                        If Val(前項巨集.步驟) > Val(後項巨集.步驟) Then
                            profileButton2內容.Item(m + 1) = 前項巨集
                            profileButton2內容.Item(m) = 後項巨集
                        End If
                    Next
                Next

                For u As Integer = 0 To 8
                    For m As Integer = 0 To 8
                        Dim 前項巨集 As my巨集 = profileButton2內容.Item(m)
                        Dim 後項巨集 As my巨集 = profileButton2內容.Item(m + 1)
                        '檢查是不是兩項都是空的！！   其實前項若是空後項也一定是空的！
                        If 前項巨集.步驟 = "" And 前項巨集.按鍵文字 = "" And 前項巨集.duration = "" And 前項巨集.repeat = "" And 前項巨集.delay = "" Then
                            profileButton2內容.Item(m + 1) = 前項巨集
                            profileButton2內容.Item(m) = 後項巨集
                        End If
                    Next
                Next

            ElseIf 目前正在編輯位置 = my位置.Button3 Then
                ' The same two passes again, run on profileButton3內容.
                For u As Integer = 0 To 8
                    For m As Integer = 0 To 8
                        Dim 前項巨集 As my巨集 = profileButton3內容.Item(m)
                        Dim 後項巨集 As my巨集 = profileButton3內容.Item(m + 1)
                        '即使按鍵為空,步驟也要空！
                        If Val(前項巨集.步驟) > Val(後項巨集.步驟) Then
                            profileButton3內容.Item(m + 1) = 前項巨集
                            profileButton3內容.Item(m) = 後項巨集
                        End If
                    Next
                Next

                For u As Integer = 0 To 8
                    For m As Integer = 0 To 8
                        Dim 前項巨集 As my巨集 = profileButton3內容.Item(m)
                        Dim 後項巨集 As my巨集 = profileButton3內容.Item(m + 1)
                        '檢查是不是兩項都是空的！！   其實前項若是空後項也一定是空的！
                        If 前項巨集.步驟 = "" And 前項巨集.按鍵文字 = "" And 前項巨集.duration = "" And 前項巨集.repeat = "" And 前項巨集.delay = "" Then
                            profileButton3內容.Item(m + 1) = 前項巨集
                            profileButton3內容.Item(m) = 後項巨集
                        End If
                    Next
                Next
            End If

            ' Returns without moving the text box or redrawing; the grid is repainted by the next
            ' MouseMove.
            Exit Sub
        Else
            Exit Sub
        End If

        ' j is the row top plus 3, the same offset as the frames at 選定巨集項目 * 27 + 3. For example,
        ' row 2 places the box at 57 px.
        txt輸入框.Location = New Point(pic巨集輸入.Left + k, pic巨集輸入.Top + j)
        ' Tag records row and column as text for the box's input handling: row 2 in the delay
        ' column gives "2,5".
        txt輸入框.Tag = i.ToString + "," + 第幾格.ToString
        txt輸入框.Visible = True

        Dim 巨集 As my巨集
        ' Fills the box with that cell's current value from the list being edited; 填入資訊 picks the
        ' field by column.
        If 目前正在編輯位置 = my位置.Button1 Then
            巨集 = profileButton1內容.Item(i)
            填入資訊(巨集, 第幾格)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            巨集 = profileButton2內容.Item(i)
            填入資訊(巨集, 第幾格)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            巨集 = profileButton3內容.Item(i)
            填入資訊(巨集, 第幾格)
        End If

        ' Selecting all the text lets typing replace the old value.
        txt輸入框.SelectionStart = 0
        txt輸入框.SelectionLength = txt輸入框.Text.Length
        txt輸入框.Focus()

        ' The row that MouseMove tracked last becomes the focused row that 繪製巨集內容 frames.
        選定巨集項目 = 上次滑鼠所在巨集項目

        ' Recomputes the clamped hover row, then repaints so the frames move to the newly focused
        ' row.
        Dim ii As Integer = e.Y \ 27
        If ii < 0 Then ii = 0
        If ii > 9 Then ii = 9

        滑鼠所在巨集項目 = ii
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, e.X)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, e.X)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, e.X)
        End If


    End Sub
    ''' <summary>
    ''' Blanks every field of row N in the list being edited and writes the item back. It then hides
    ''' the text box and moves focus to TextBox1, so no cell stays in edit.
    ''' </summary>
    Private Sub 清空某一行(N As Integer)
        Dim 巨集 As my巨集
        If 目前正在編輯位置 = my位置.Button1 Then
            巨集 = profileButton1內容.Item(N)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            巨集 = profileButton2內容.Item(N)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            巨集 = profileButton3內容.Item(N)
        End If


        '清除巨集
        巨集.步驟 = ""
        巨集.按鍵文字 = ""
        巨集.按鍵代碼 = 0
        巨集.duration = ""
        巨集.repeat = ""
        巨集.delay = ""
        巨集.是否使用 = False

        If 目前正在編輯位置 = my位置.Button1 Then
            profileButton1內容.Item(N) = 巨集
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            profileButton2內容.Item(N) = 巨集
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            profileButton3內容.Item(N) = 巨集
        End If

        txt輸入框.Text = ""
        txt輸入框.Visible = False
        TextBox1.Focus()
    End Sub

    '填入資訊
    Private Sub 填入資訊(第N個 As my巨集, 第幾格 As Integer)
        '判斷是在按鍵輸入還是數字輸入

        Select Case 第幾格
            ' Columns 1–5 map to step, key text, duration, repeat and delay; any other number
            ' leaves the box's text unchanged.
            Case 1
                '顯示步驟號碼
                txt輸入框.Text = 第N個.步驟
            Case 2
                '文字盒
                txt輸入框.Text = 第N個.按鍵文字
            Case 3
                txt輸入框.Text = 第N個.duration
            Case 4
                txt輸入框.Text = 第N個.repeat
            Case 5
                txt輸入框.Text = 第N個.delay
        End Select
    End Sub

    ''' <summary>
    ''' Repaints the grid into bmp巨集內容: background, the focused row's strip with its five cell
    ''' frames and delete icon, an optional "Limit reached" line, then each item's text. Calls
    ''' within 50 ms of the last draw return at once, so frequent MouseMove events cost little.
    ''' </summary>
    Private Sub 繪製巨集內容(巨集 As ArrayList, Optional mx As Integer = 0)
        If Now().Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 50 Then Exit Sub
        滑鼠所在項目上次繪製時間 = Now()

        Dim 現在時間 As Date = Now()
        Dim i As Integer
        Dim f As New Font("微軟正黑體", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim big As New Font("Segoe UI", 14, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim YC As New SolidBrush(Color.FromArgb(180, 168, 198))
        Dim RC As New SolidBrush(Color.FromArgb(161, 112, 255))
        Dim Yh As Integer = 27
        Dim 第幾列 As Integer
        Dim rect As Rectangle
        Dim Llist As my巨集
        Dim fsc As New StringFormat()


        ' On Default the text brush is replaced with a darker one, and the first brush is disposed
        ' before the swap.
        If String.Compare(txtProfile名稱.Text, "Default") = 0 Then
            YC.Dispose()
            YC = New SolidBrush(Color.FromArgb(93, 79, 115))
        End If


        fsc.Alignment = StringAlignment.Near
        fsc.LineAlignment = StringAlignment.Near
        G巨集內容.DrawImage(img_macro_bg1, 0, 0, pic巨集輸入.Width, pic巨集輸入.Height)
        ' The focus strip and frames follow 選定巨集項目, not the hovered row: row 3 puts the strip at y
        ' 81 and the frames at y 84.
        G巨集內容.DrawImage(img_macro_focus, 0, (選定巨集項目 * Yh), pic巨集輸入.Width, Yh)

        '畫 輸入方塊邊緣
        繪製圓角矩形(G巨集內容, 13, 選定巨集項目 * Yh + 3, 43, 20)
        繪製圓角矩形(G巨集內容, 68, 選定巨集項目 * Yh + 3, 125, 20)
        繪製圓角矩形(G巨集內容, 205, 選定巨集項目 * Yh + 3, 70, 20)
        繪製圓角矩形(G巨集內容, 286, 選定巨集項目 * Yh + 3, 70, 20)
        繪製圓角矩形(G巨集內容, 367, 選定巨集項目 * Yh + 3, 70, 20)

        G巨集內容.DrawImage(img_ic_delete, 440, 選定巨集項目 * Yh + 5, 16, 16)

        ' The notice sits in an eleventh band at y 10 × 27 + 5 = 275, below the ten editable rows.
        If 錄製已達上限 = 1 Then G巨集內容.DrawString("Limit reached", big, RC, 196, 10 * Yh + 5)

        For i = 0 To 巨集.Count - 1
            Llist = 巨集.Item(i)
            第幾列 = Yh * i
            ' The key text is drawn inside this 125 × 20 rectangle, so long key names are clipped
            ' to the key cell.
            rect = New Rectangle(68, i * Yh + 5, 125, 20)
            '滑鼠指到的項目如果不是輸入者 , 畫出 綠色方塊
            If 滑鼠所在巨集項目 = i Then
                If String.Compare(txtProfile名稱.Text, "Default") <> 0 Then G巨集內容.DrawImage(img_macro_over, 0, 第幾列, pic巨集輸入.Width, Yh)

                ' The delete icon on the hovered row appears only while the pointer's X is within
                ' 441–455, the same band MouseUp treats as delete.
                If mx > 440 And mx < 456 Then G巨集內容.DrawImage(img_ic_delete, 440, i * Yh + 5, 16, 16)
            End If


            ' A row is drawn when any of its five fields is non-empty. Duration and delay get
            ' leading spaces and a " ms" suffix, while repeat is drawn as is.
            If Llist.步驟 <> "" Or Llist.按鍵文字 <> "" Or Llist.duration <> "" Or Llist.repeat <> "" Or Llist.delay <> "" Then
                G巨集內容.DrawString(Llist.步驟.ToString, f, YC, 29, i * Yh + 5)
                G巨集內容.DrawString(Llist.按鍵文字, f, YC, rect, fsc)
                If Llist.duration = "" Then
                    G巨集內容.DrawString("", f, YC, 218, i * Yh + 5)
                Else
                    G巨集內容.DrawString("  " + Llist.duration.ToString + " ms", f, YC, 218, i * Yh + 5)
                End If

                G巨集內容.DrawString(Llist.repeat.ToString, f, YC, 313, i * Yh + 5)
                If Llist.delay = "" Then
                    G巨集內容.DrawString("", f, YC, 380, i * Yh + 5)
                Else
                    G巨集內容.DrawString("   " + Llist.delay.ToString + " ms", f, YC, 380, i * Yh + 5)
                End If

            Else
                G巨集內容.DrawString("", f, YC, 29, i * Yh + 5)
                G巨集內容.DrawString("", f, YC, rect, fsc)
                G巨集內容.DrawString("", f, YC, 218, i * Yh + 5)
                G巨集內容.DrawString("", f, YC, 313, i * Yh + 5)
                G巨集內容.DrawString("", f, YC, 380, i * Yh + 5)
            End If
        Next

        ' The fonts, brushes and string format are created on each call and disposed here.
        f.Dispose() : big.Dispose() : YC.Dispose() : RC.Dispose() : fsc.Dispose()
        pic巨集輸入.Image = bmp巨集內容
        pic巨集輸入.Refresh()
    End Sub

    ''' <summary>
    ''' Fills a rounded rectangle from 6 px corner circles, 3 px edge strips and a centre block. For
    ''' x 13, y 57, w 43, h 20, the corners sit at x 13 and 50 and y 57 and 71, and the shape covers
    ''' x 13–56, y 57–77.
    ''' </summary>
    Private Sub 繪製圓角矩形(G As Graphics, x As Integer, y As Integer, w As Integer, h As Integer)
        Dim r As Integer = 6
        Dim 半徑 As Integer = r \ 2
        Dim br As New SolidBrush(Color.FromArgb(64, 27, 140))

        '裝飾成圓角
        G.FillEllipse(br, x, y, r, r) '左上角
        G.FillEllipse(br, x + w - r, y, r, r) '右上角
        G.FillEllipse(br, x, y + h - r, r, r) '左下角
        G.FillEllipse(br, x + w - r, y + h - r, r, r) '右下角

        '將邊緣補滿顏色
        G.FillRectangle(br, x, y + 半徑, 半徑, h - r) '左邊緣
        G.FillRectangle(br, x + w - 半徑, y + 半徑, 半徑, h - r) '右邊緣
        ' The top and bottom strips fill between the corner circles, and the last call fills the
        ' centre.
        G.FillRectangle(br, x + 半徑, y, w - r, 半徑)
        G.FillRectangle(br, x + 半徑, y + h - 半徑, w - r, 半徑)
        G.FillRectangle(br, x + 半徑, y + 半徑, w - r, h - r)
    End Sub

    ''' <summary>
    ''' Reorders the edited list with 排序巨集 and repaints without a mouse X, so no hover delete icon
    ''' is drawn.
    ''' </summary>
    Private Sub Label_Step_Click(sender As Object, e As EventArgs) Handles Label_Step.Click

        If 目前正在編輯位置 = my位置.Button1 Then
            排序巨集(profileButton1內容)
            繪製巨集內容(profileButton1內容)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            排序巨集(profileButton2內容)
            繪製巨集內容(profileButton2內容)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            排序巨集(profileButton3內容)
            繪製巨集內容(profileButton3內容)
        End If
    End Sub


#End Region

End Class
