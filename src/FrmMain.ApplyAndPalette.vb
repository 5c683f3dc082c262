' Handles the editing side of the main form: macro steps for three buttons, the LED colour
' palette, sending settings to the device and mouse handling for the profile list. 目前正在編輯位置
' selects which of profileButton1內容, profileButton2內容, profileButton3內容 or the LED page a handler
' works on. While 開始錄製 is 1, Clear, Previous and Apply do nothing. A profile named "Default"
' blocks palette and recording edits. Apply turns each stored step and the LED settings into a
' 12-byte frame, queues it in AL待處理指令 and sends it with 送出訊息, then saves the profile and
' Profile_name.txt and redraws the list.
Option Explicit On
Imports System.IO.Ports
Imports System.Threading

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Writes one field of a macro step chosen by column 第幾格: 1 is the step, 2 the key, 3 duration,
    ''' 4 repeat and 5 delay. The step is passed ByRef, so the caller's variable is changed. An
    ''' out-of-range number shows PopError and is replaced by a fallback value. 是否使用 is set to True
    ''' after any column, including an unmatched one.
    ''' </summary>
    Private Sub 更新某一步驟(ByRef 第N個 As my巨集, 第幾格 As Integer, 內容 As String, Optional 按鍵文字 As String = "", Optional 按鍵代碼 As my按鍵定義 = my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
        ' Val reads only the leading number and gives 0 for text that does not start with one. For
        ' example, "12x" gives 12, while "abc" in column 1 gives 0, fails the 1~10 check and is
        ' stored as 1.
        Dim DealWithNumber As Integer = CInt(Val(內容))
        Dim myPopError As New PopError
        If 第幾格 = 1 Then
            If DealWithNumber < 1 Or DealWithNumber > 10 Then

                ' Msg holds the text only while the modal dialog is open and is cleared
                ' afterwards, so a later dialog does not pick up this message.
                Msg = "Must be between 1~10"

                myPopError.ShowDialog()
                Msg = ""
                DealWithNumber = 1
            End If
            第N個.步驟 = DealWithNumber
        ElseIf 第幾格 = 2 Then
            第N個.按鍵文字 = 按鍵文字
            第N個.按鍵代碼 = 按鍵代碼
        ElseIf 第幾格 = 3 Then

            ' The 0~60000 limit keeps duration within the two bytes Apply splits it into. For
            ' example, 60000 becomes 234 (\256) and 96 (Mod 256), and 70000 falls back to 1000.
            If DealWithNumber < 0 Or DealWithNumber > 60000 Then

                Msg = "Must be between 0~60000"

                myPopError.ShowDialog()
                Msg = ""
                DealWithNumber = 1000
            End If
            第N個.duration = DealWithNumber
        ElseIf 第幾格 = 4 Then
            ' Repeat is sent as a single byte, and out-of-range values fall back to 1.
            If DealWithNumber < 1 Or DealWithNumber > 100 Then

                Msg = "Must be between 1~100"

                myPopError.ShowDialog()
                Msg = ""
                DealWithNumber = 1
            End If
            第N個.repeat = DealWithNumber
        ElseIf 第幾格 = 5 Then

            ' Delay is split into two bytes in the same way as duration, and out-of-range values
            ' fall back to 1000.
            If DealWithNumber < 0 Or DealWithNumber > 60000 Then

                Msg = "Must be between 1~60000"

                myPopError.ShowDialog()
                Msg = ""
                DealWithNumber = 1000
            End If
            第N個.delay = DealWithNumber
        End If
        第N個.是否使用 = True
        Exit Sub
    End Sub
    ''' <summary>
    ''' When the name starts with a space, everything up to and including the first space is
    ''' dropped, so "  ab" is stored as " ab". The button caption is built from the raw TextBox
    ''' text.
    ''' </summary>
    Private Sub txt巨集名稱_TextChanged(sender As Object, e As EventArgs) Handles txt巨集名稱.TextChanged
        Dim s = txt巨集名稱.Text
        If s.Length > 0 AndAlso (String.Compare(s(0), " ") = 0) Then
            s = txt巨集名稱.Text.Substring(txt巨集名稱.Text.IndexOf(" ") + 1)
        End If

        ' Only the three button positions store a name, so nothing changes while the LED page is
        ' being edited.
        If 目前正在編輯位置 = my位置.Button1 Then
            profile巨集名稱(0) = s
            btn巨集1.Text = "  Left      /" & txt巨集名稱.Text
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            profile巨集名稱(1) = s
            btn巨集2.Text = "  Right   /" & txt巨集名稱.Text
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            profile巨集名稱(2) = s
            btn巨集3.Text = "  Middle/" & txt巨集名稱.Text
        End If
    End Sub

    ''' <summary>
    ''' Empties all ten steps of the edited button, clears the 錄製已達上限 flag, rewrites the three
    ''' captions from profile巨集名稱 and redraws the current page.
    ''' </summary>
    Private Sub btn按鍵Clear_Click(sender As Object, e As EventArgs) Handles btn按鍵Clear.Click
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        選定巨集項目 = 20
        清除巨集設定()
        錄製已達上限 = 0
        btn巨集1.Text = "  Left      / " & profile巨集名稱(0)
        btn巨集2.Text = "  Right   / " & profile巨集名稱(1)
        btn巨集3.Text = "  Middle/ " & profile巨集名稱(2)

        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, 0)
        ElseIf 目前正在編輯位置 = my位置.LED Then
            更新調色盤頁面()
        End If
        ' After the page redraw, paints img_macro_bg1 across the macro input picture and forces an
        ' immediate repaint.
        G巨集內容.DrawImage(img_macro_bg1, 0, 0, pic巨集輸入.Width, pic巨集輸入.Height)
        pic巨集輸入.Refresh()
    End Sub
    ''' <summary>
    ''' Blanks all ten entries of the button being edited; the LED position is left untouched. Each
    ''' entry is read into temp, cleared and written back to its slot. Because Val("") is 0, a
    ''' cleared step is encoded in Apply as zeros, and its key code 0 makes Apply send the empty
    ''' frame.
    ''' </summary>
    Private Sub 清除巨集設定()

        Dim temp As my巨集
        If 目前正在編輯位置 = my位置.Button1 Then
            For i = 0 To 9
                temp = profileButton1內容(i)
                temp.步驟 = ""
                temp.按鍵文字 = ""
                temp.按鍵代碼 = 0
                temp.duration = ""
                temp.repeat = ""
                temp.delay = ""
                temp.是否使用 = False
                profileButton1內容(i) = temp
            Next
            Exit Sub
        End If
        If 目前正在編輯位置 = my位置.Button2 Then
            For i = 0 To 9
                temp = profileButton2內容(i)
                temp.步驟 = ""
                temp.按鍵文字 = ""
                temp.按鍵代碼 = 0
                temp.duration = ""
                temp.repeat = ""
                temp.delay = ""
                temp.是否使用 = False
                profileButton2內容(i) = temp
            Next
            Exit Sub
        End If
        If 目前正在編輯位置 = my位置.Button3 Then
            For i = 0 To 9
                temp = profileButton3內容(i)
                temp.步驟 = ""
                temp.按鍵文字 = ""
                temp.按鍵代碼 = 0
                temp.duration = ""
                temp.repeat = ""
                temp.delay = ""
                temp.是否使用 = False
                profileButton3內容(i) = temp
            Next
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Ignored while recording. Otherwise it calls 讀出檔案 for the current profile with 0, then
    ''' rebuilds the captions and redraws whichever page is being edited.
    ''' </summary>
    Private Sub btn按鍵Previous_Click(sender As Object, e As EventArgs) Handles btn按鍵Previous.Click
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        選定巨集項目 = 20
        讀出檔案(目前正在使用的profile, 0)
        btn巨集1.Text = "  Left      / " & profile巨集名稱(0)
        btn巨集2.Text = "  Right   / " & profile巨集名稱(1)
        btn巨集3.Text = "  Middle/ " & profile巨集名稱(2)
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, 0)
        ElseIf 目前正在編輯位置 = my位置.LED Then
            更新調色盤頁面()
        End If

    End Sub

    Private Sub pic調色盤_Click(sender As Object, e As EventArgs) Handles pic調色盤.Click

    End Sub


    ''' <summary>
    ''' On the Default profile, shows the "Default can't modify" popup and starts Timer4 at 1500 ms.
    ''' Otherwise it sets the drag flag, so MouseMove follows the cursor, and draws the marker at
    ''' the pressed point.
    ''' </summary>
    Private Sub pic調色盤_MouseDown(sender As Object, e As MouseEventArgs) Handles pic調色盤.MouseDown
        關閉下拉式選單()
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            img_pop_up_text1.Text = "Default can't modify"
            img_pop_up_text1.Visible = True
            img_pop_up1.Visible = True

            With Timer4
                .Enabled = True
                .Interval = 1500
            End With
        Else
            is開始拖動顏色 = True
            繪製調色盤效果(e.X)
        End If

    End Sub

    ''' <summary>
    ''' Nothing is redrawn unless a MouseDown on an editable profile started a drag.
    ''' </summary>
    Private Sub pic調色盤_MouseMove(sender As Object, e As MouseEventArgs) Handles pic調色盤.MouseMove
        If Not is開始拖動顏色 Then
            Exit Sub
        End If
        繪製調色盤效果(e.X)
    End Sub

    ''' <summary>
    ''' Ends a drag. The first draw runs with the flag cleared and only repaints the bare palette.
    ''' The second runs with the flag set to place the marker and store the colour at e.X, and the
    ''' flag is then cleared so later moves do nothing. In colourful-streamer mode (3), the preview
    ''' is redrawn again.
    ''' </summary>
    Private Sub pic調色盤_MouseUp(sender As Object, e As MouseEventArgs) Handles pic調色盤.MouseUp
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            img_pop_up_text1.Text = "Default can't modify"
            img_pop_up_text1.Visible = True
            img_pop_up1.Visible = True

            With Timer4
                .Enabled = True
                .Interval = 1500
            End With
        Else
            Dim 顏色位置 As Integer
            is開始拖動顏色 = False
            繪製調色盤效果(e.X)
            顏色位置 = 尋找顏色位置()

            is開始拖動顏色 = True
            繪製調色盤效果(e.X)
            is開始拖動顏色 = False
            If profileLED內容(3) = 3 Then
                繪製colorful_streamer效果(True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' x is clamped to 1..299 before sampling, so a press at -5 samples column 1 and one at 350
    ''' samples column 299. With the drag flag set, the pixel at row 2 becomes the chosen colour:
    ''' its R, G and B go to profileLED內容(0..2) and fill the preview. The preview shares one bitmap
    ''' between both product pictures.
    ''' </summary>
    Private Sub 繪製調色盤效果(x As Integer)
        If x < 1 Then
            x = 1
        End If
        If x > 299 Then
            x = 299
        End If

        G調色盤.DrawImage(bmp調色盤圖片, 0, 0, pic調色盤.Width, pic調色盤.Height)
        If is開始拖動顏色 Then
            If (String.Compare(txtProfile名稱.Text, "Default") <> 0) Then
                Using 筆 As New Pen(Brushes.White, 5)
                    ' The 22-pixel circle starts 11 pixels left of x, so it is centred on the
                    ' sampled column.
                    G調色盤.DrawEllipse(筆, x - 11, 1, 22, 22)
                End Using
            End If
            Dim c As Color
            c = bmp調色盤圖片.GetPixel(x, 2)
            txtcolor.BackColor = c
            profileLED內容(0) = c.R
            profileLED內容(1) = c.G
            profileLED內容(2) = c.B
            G挑選顏色.Clear(c)
            If profileLED內容(3) <> 3 Then
                G挑選顏色.DrawImage(img_liberator_light_empty, 0, 0, 380, 495)
            End If
            If profileLED內容(3) = 3 Then
                G挑選顏色.DrawImage(img_liberator_light_color, 0, 0, 380, 495)
            End If

            Pic光線產品照片.Image = BMP挑選顏色
            Pic按鈕產品照片.Image = BMP挑選顏色
        End If
        pic調色盤.Image = bmp調色盤

    End Sub
    ''' <summary>
    ''' Fills the preview with the colour last shown in txtcolor and adds the colour overlay when
    ''' requested. img_liberator_light_empty is drawn last in both cases, so it sits on top of the
    ''' other layers.
    ''' </summary>
    Private Sub 繪製colorful_streamer效果(Is_colorful_streamer As Boolean)
        G挑選顏色.Clear(txtcolor.BackColor)
        If Is_colorful_streamer Then
            G挑選顏色.DrawImage(img_liberator_light_color, 0, 0, 380, 495)
        Else
        End If
        G挑選顏色.DrawImage(img_liberator_light_empty, 0, 0, 380, 495)
        Pic光線產品照片.Image = BMP挑選顏色
        Pic按鈕產品照片.Image = BMP挑選顏色
    End Sub

    ''' <summary>
    ''' Calls 讀出檔案 for the current profile with 2, then refreshes the captions and the page being
    ''' edited.
    ''' </summary>
    Private Sub btn光線_Default_Click(sender As Object, e As EventArgs) Handles btn光線_Default.Click
        讀出檔案(目前正在使用的profile, 2)
        btn巨集1.Text = "  Left      / " & profile巨集名稱(0)
        btn巨集2.Text = "  Right    / " & profile巨集名稱(1)
        btn巨集3.Text = "  Middle/ " & profile巨集名稱(2)
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, 0)
        ElseIf 目前正在編輯位置 = my位置.LED Then
            更新調色盤頁面()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the LED page from the stored settings. The drag flag is set only around the palette
    ''' draw so the marker moves to the position found by 尋找顏色位置. That draw also rewrites
    ''' profileLED內容(0..2) from the palette pixel at that position. A mode in profileLED內容(3) other
    ''' than 1, 2 or 3 leaves all three effect buttons normal and keeps the previous 目前正在使用的呼吸燈效果.
    ''' </summary>
    Private Sub 更新調色盤頁面()
        Dim 顏色位置 As Integer
        顏色位置 = 尋找顏色位置()
        is開始拖動顏色 = True
        繪製調色盤效果(顏色位置)
        is開始拖動顏色 = False

        If profileLED內容(3) = 1 Then
            目前正在使用的呼吸燈效果 = my呼吸燈效果.A_MonochromeLight
            繪製light按鈕效果1(my按鍵狀態.Focus)
            繪製light按鈕效果2(my按鍵狀態.Normal)
            繪製light按鈕效果3(my按鍵狀態.Normal)
            繪製colorful_streamer效果(False)
        ElseIf profileLED內容(3) = 2 Then
            目前正在使用的呼吸燈效果 = my呼吸燈效果.B_Monochromebreathing
            繪製light按鈕效果1(my按鍵狀態.Normal)
            繪製light按鈕效果2(my按鍵狀態.Focus)
            繪製light按鈕效果3(my按鍵狀態.Normal)
            繪製colorful_streamer效果(False)
        ElseIf profileLED內容(3) = 3 Then
            目前正在使用的呼吸燈效果 = my呼吸燈效果.C_Colorfulstreamer
            繪製light按鈕效果1(my按鍵狀態.Normal)
            繪製light按鈕效果2(my按鍵狀態.Normal)
            繪製light按鈕效果3(my按鍵狀態.Focus)
            繪製colorful_streamer效果(True)

        Else

            繪製light按鈕效果1(my按鍵狀態.Normal)
            繪製light按鈕效果2(my按鍵狀態.Normal)
            繪製light按鈕效果3(my按鍵狀態.Normal)

        End If
        繪製亮度和速度(profileLED內容(5), profileLED內容(4), False)
        Exit Sub


    End Sub

    ''' <summary>
    ''' Builds the LED frame on a fresh template. Byte 2 is the device number × 16 + 4, so device 2
    ''' gives &amp;H24. Bytes 3–5 hold RGB, byte 6 the mode, byte 7 profileLED內容(4)/10 and byte 8
    ''' profileLED內容(5)×2.5. Storing a Double into a Byte rounds half to even, so 55/10 becomes 6,
    ''' and a result above 255 throws OverflowException. The frame is queued, sent, and the profile
    ''' file is then written under the current name.
    ''' </summary>
    Private Sub btn光線_Save_Click(sender As Object, e As EventArgs) Handles btn光線_Save.Click
        Dim 發送資料樣板 As Byte() = {&H42, &H4D, &H10, &HFF, &HFF, &HFF, &H0, &H1, &H64, &H0, &H4D, &H42}
        發送資料樣板(2) = 目前第幾台設備 * &H10 + 4
        發送資料樣板(3) = profileLED內容(0)

        發送資料樣板(4) = profileLED內容(1)

        發送資料樣板(5) = profileLED內容(2)

        發送資料樣板(6) = profileLED內容(3)

        發送資料樣板(7) = profileLED內容(4) / 10


        發送資料樣板(8) = profileLED內容(5) * 2.5
        發送資料樣板(9) = profileLED內容(6)

        ' Each queued record starts with the current time, not yet successful, and zero retries.
        Dim my收發資料1 As New my收發資料
        my收發資料1.data = 發送資料樣板
        my收發資料1.開始時間 = Now
        my收發資料1.是否成功 = False
        my收發資料1.重試次數 = 0
        AL待處理指令.Add(my收發資料1)
        送出訊息(發送資料樣板)
        寫入檔案(Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile")
    End Sub

    ''' <summary>
    ''' Sends every step of all three buttons and then the LED settings to the selected device. It
    ''' then records the profile name against that device and saves the profile files. Clicks are
    ''' ignored while recording, within 3 seconds of the last accepted Apply, while Link_status_msg
    ''' is visible, or when no profile name is set.
    ''' </summary>
    Private Sub btn按鍵Apply_Click(sender As Object, e As EventArgs) Handles btn按鍵Apply.Click
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        選定巨集項目 = 20
        ' 上次按下apply時間 is updated only after all the checks below pass. So a click 2 seconds after
        ' an accepted Apply is dropped, while clicks rejected by the other checks do not restart
        ' the 3-second window.
        If Now.Subtract(上次按下apply時間).TotalSeconds <= 3 Then
            Exit Sub
        End If
        Dim myPopConnect As New PopConnect

        If Link_status_msg.Visible Then
            myPopConnect.ShowDialog()
            Msg = ""
            Exit Sub
        End If
        If txtProfile名稱.Text Is "" Then
            Msg = "Please select a profile"
            myPopConnect.ShowDialog()
            Msg = ""
            Exit Sub
        End If
        上次按下apply時間 = Now
        img_pop_up_text.Text = "Setting are applied"
        img_pop_up_text.Visible = True
        img_pop_up.Visible = True

        With Timer4
            .Enabled = True
            .Interval = 1500
        End With
        Dim 回應訊息 As String = ""

        ' One array is reused for all thirty step frames, and each iteration overwrites bytes 2–9.
        ' Once an empty step swaps in a copy of 空的訊息樣板, later frames in all three loops are built
        ' on that copy, so their unchanged bytes come from it.
        Dim 發送資料樣板 As Byte() = {&H42, &H4D, &H10, &HFF, &HFF, &HFF, &H0, &H1, &H64, &H0, &H4D, &H42}
        Dim 巨集N As my巨集
        Dim my收發資料1 As my收發資料


        ' Any exception while building or sending ends the remaining frames and is only logged.
        ' The profile labels and file writes after the Try still run.
        Try
            寫入紀錄檔("start sending commands............")
            ' Byte 3 puts the slot index in the high nibble and the step in the low nibble, so
            ' slot 2 with step 3 gives 35 (&H23). Duration and delay are sent high byte first:
            ' 1500 becomes 5 then 220.
            For i = 0 To 9


                巨集N = profileButton1內容(i)
                發送資料樣板(2) = 目前第幾台設備 * &H10 + 1
                發送資料樣板(3) = Val(巨集N.步驟) + i * 16
                發送資料樣板(4) = 巨集N.按鍵代碼
                發送資料樣板(5) = Val(巨集N.duration) \ 256
                發送資料樣板(6) = Val(巨集N.duration) Mod 256
                發送資料樣板(7) = Val(巨集N.repeat)
                發送資料樣板(8) = Val(巨集N.delay) \ 256
                發送資料樣板(9) = Val(巨集N.delay) Mod 256


                ' The record's data is a copy, so overwriting the shared array in later iterations
                ' does not change frames already queued.
                my收發資料1 = New my收發資料
                my收發資料1.開始時間 = Now
                my收發資料1.是否成功 = False
                my收發資料1.重試次數 = 0
                ' For key code 0, which is what a cleared step holds, or 165, only the
                ' device/button byte and slot×16 are placed on the empty template. The step's
                ' other fields are not sent.
                If 巨集N.按鍵代碼 = 0 Or 巨集N.按鍵代碼 = 165 Then

                    發送資料樣板 = 空的訊息樣板.Clone
                    發送資料樣板(2) = 目前第幾台設備 * &H10 + 1
                    發送資料樣板(3) = i * 16
                End If
                my收發資料1.data = 發送資料樣板.Clone


                AL待處理指令.Add(my收發資料1)
                送出訊息(發送資料樣板)
                ' Only the first button's loop pauses, blocking the calling thread for 10 ms after
                ' each frame.
                Thread.Sleep(10)
                回應訊息 = ""

                ' The log line lists all twelve bytes as two-digit hex values separated by spaces.
                For j = 0 To 11

                    回應訊息 = 回應訊息 & 發送資料樣板(j).ToString("X2") & " "

                Next
                寫入紀錄檔("button1:" & 回應訊息)



            Next
            ' Same encoding as the first loop, but byte 2 ends in 2 for the second button and
            ' there is no pause between frames.
            For i = 0 To 9


                巨集N = profileButton2內容(i)
                發送資料樣板(2) = 目前第幾台設備 * &H10 + 2
                發送資料樣板(3) = Val(巨集N.步驟) + i * 16
                發送資料樣板(4) = 巨集N.按鍵代碼
                發送資料樣板(5) = Val(巨集N.duration) \ 256
                發送資料樣板(6) = Val(巨集N.duration) Mod 256
                發送資料樣板(7) = Val(巨集N.repeat)
                發送資料樣板(8) = Val(巨集N.delay) \ 256
                發送資料樣板(9) = Val(巨集N.delay) Mod 256
                my收發資料1 = New my收發資料
                my收發資料1.開始時間 = Now
                my收發資料1.是否成功 = False
                my收發資料1.重試次數 = 0
                If 巨集N.按鍵代碼 = 0 Or 巨集N.按鍵代碼 = 165 Then
                    發送資料樣板 = 空的訊息樣板.Clone
                    發送資料樣板(2) = 目前第幾台設備 * &H10 + 2
                    發送資料樣板(3) = i * 16
                End If
                my收發資料1.data = 發送資料樣板.Clone
                AL待處理指令.Add(my收發資料1)
                送出訊息(發送資料樣板)
                回應訊息 = ""
                For j = 0 To 11

                    回應訊息 = 回應訊息 & 發送資料樣板(j).ToString("X2") & " "

                Next
                寫入紀錄檔("button2:" & 回應訊息)



            Next
            ' Same encoding again, with byte 2 ending in 3 for the third button.
            For i = 0 To 9


                巨集N = profileButton3內容(i)
                發送資料樣板(2) = 目前第幾台設備 * &H10 + 3
                發送資料樣板(3) = Val(巨集N.步驟) + i * 16
                發送資料樣板(4) = 巨集N.按鍵代碼
                發送資料樣板(5) = Val(巨集N.duration) \ 256
                發送資料樣板(6) = Val(巨集N.duration) Mod 256
                發送資料樣板(7) = Val(巨集N.repeat)
                發送資料樣板(8) = Val(巨集N.delay) \ 256
                發送資料樣板(9) = Val(巨集N.delay) Mod 256
                my收發資料1 = New my收發資料
                my收發資料1.開始時間 = Now
                my收發資料1.是否成功 = False
                my收發資料1.重試次數 = 0
                If 巨集N.按鍵代碼 = 0 Or 巨集N.按鍵代碼 = 165 Then
                    發送資料樣板 = 空的訊息樣板.Clone
                    發送資料樣板(2) = 目前第幾台設備 * &H10 + 3
                    發送資料樣板(3) = i * 16
                End If
                my收發資料1.data = 發送資料樣板.Clone
                AL待處理指令.Add(my收發資料1)
                送出訊息(發送資料樣板)
                回應訊息 = ""
                For j = 0 To 11

                    回應訊息 = 回應訊息 & 發送資料樣板(j).ToString("X2") & " "

                Next
                寫入紀錄檔("button3:" & 回應訊息)

            Next

            ' The LED frame uses the same layout and rounding as the Save handler, with byte 2
            ' ending in 4.
            Dim 設定呼吸燈資料樣板 As Byte() = {&H42, &H4D, &H10, &HFF, &HFF, &HFF, &H0, &H1, &H64, &H0, &H4D, &H42}
            設定呼吸燈資料樣板(2) = 目前第幾台設備 * &H10 + 4
            設定呼吸燈資料樣板(3) = profileLED內容(0)

            設定呼吸燈資料樣板(4) = profileLED內容(1)

            設定呼吸燈資料樣板(5) = profileLED內容(2)

            設定呼吸燈資料樣板(6) = profileLED內容(3)

            設定呼吸燈資料樣板(7) = profileLED內容(4) / 10

            設定呼吸燈資料樣板(8) = profileLED內容(5) * 2.5
            設定呼吸燈資料樣板(9) = profileLED內容(6)
            my收發資料1 = New my收發資料
            my收發資料1.data = 設定呼吸燈資料樣板
            my收發資料1.開始時間 = Now
            my收發資料1.是否成功 = False
            my收發資料1.重試次數 = 0
            AL待處理指令.Add(my收發資料1)
            送出訊息(設定呼吸燈資料樣板)
            回應訊息 = ""
            For j = 0 To 11

                回應訊息 = 回應訊息 & 設定呼吸燈資料樣板(j).ToString("X2") & " "

            Next

            寫入紀錄檔("breathing:" & 回應訊息)
        Catch ex As Exception
            寫入紀錄檔("Apply error:" & ex.Message)
        End Try

        ' Device numbers 1–4 update that device's label and the matching profile名稱 slot. Any other
        ' number updates only Liberator0.
        Select Case 目前第幾台設備
            Case 1
                Liberator1_profile.Text = txtProfile名稱.Text
                profile名稱(0) = txtProfile名稱.Text
            Case 2
                Liberator2_profile.Text = txtProfile名稱.Text
                profile名稱(1) = txtProfile名稱.Text
            Case 3
                Liberator3_profile.Text = txtProfile名稱.Text
                profile名稱(2) = txtProfile名稱.Text
            Case 4
                Liberator4_profile.Text = txtProfile名稱.Text
                profile名稱(3) = txtProfile名稱.Text
        End Select
        Liberator0_profile.Text = txtProfile名稱.Text
        Liberator0.BackColor = Color.FromArgb(28, 30, 35)
        Liberator0.Visible = True

        Liberator0_profile.BackColor = Color.FromArgb(28, 30, 35)
        Liberator0_profile.Visible = True
        ' The profile file is written only for non-Default names, but the log records the write
        ' path in every case.
        If (String.Compare(txtProfile名稱.Text, "Default") <> 0) Then
            寫入檔案(Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile")
        End If
        寫入紀錄檔("write " & Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile")
        寫入Profile_name(Application.StartupPath & "\Profile_name.txt")
        寫入紀錄檔("write " & Application.StartupPath & "\Profile_name.txt")

        寫入紀錄檔("finish............")
        寫入紀錄檔(" ")

        繪製profile列表()
    End Sub

    ''' <summary>
    ''' Button images do not change while recording. MouseDown closes any open dropdown before that
    ''' check.
    ''' </summary>
    Private Sub btn按鍵Apply_MouseDown(sender As Object, e As MouseEventArgs) Handles btn按鍵Apply.MouseDown
        關閉下拉式選單()
        If 開始錄製 = 1 Then
            Exit Sub
        End If

        btn按鍵Apply.Image = imgBtn按下
    End Sub

    Private Sub btn按鍵Apply_MouseEnter(sender As Object, e As EventArgs) Handles btn按鍵Apply.MouseEnter
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Apply.Image = imgBtn經過
    End Sub

    Private Sub btn按鍵Apply_MouseLeave(sender As Object, e As EventArgs) Handles btn按鍵Apply.MouseLeave
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Apply.Image = imgBtn普通
    End Sub

    Private Sub btn按鍵Apply_MouseUp(sender As Object, e As MouseEventArgs) Handles btn按鍵Apply.MouseUp
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Apply.Image = imgBtn普通
    End Sub

    ''' <summary>
    ''' The Default profile always shows the disabled image. A missing profile name raises PopMsg.
    ''' Otherwise the pressed image depends on whether recording is running, with 0 meaning not
    ''' recording.
    ''' </summary>
    Private Sub btn巨集錄製_MouseDown(sender As Object, e As MouseEventArgs) Handles btn巨集錄製.MouseDown
        關閉下拉式選單()
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            btn巨集錄製.Image = imgBtn錄製禁用
            Exit Sub
        End If

        Dim myPopMsg As New PopMsg

        If txtProfile名稱.Text Is "" Then
            Msg = "Please select a profile"

            myPopMsg.ShowDialog()
            Msg = ""
            Exit Sub
        End If
        If 開始錄製 = 0 Then
            btn巨集錄製.Image = imgBtn錄製按下
        Else
            btn巨集錄製.Image = imgBtn錄製停止按下
        End If

    End Sub

    Private Sub btn巨集錄製_MouseEnter(sender As Object, e As EventArgs) Handles btn巨集錄製.MouseEnter
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            btn巨集錄製.Image = imgBtn錄製禁用
            Exit Sub
        End If

        If 開始錄製 = 0 Then
            btn巨集錄製.Image = imgBtn錄製經過
        Else
            btn巨集錄製.Image = imgBtn錄製停止經過
        End If
    End Sub

    Private Sub btn巨集錄製_MouseLeave(sender As Object, e As EventArgs) Handles btn巨集錄製.MouseLeave
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            btn巨集錄製.Image = imgBtn錄製禁用

            Exit Sub
        End If

        If 開始錄製 = 0 Then
            btn巨集錄製.Image = imgBtn錄製普通
        Else
            btn巨集錄製.Image = imgBtn錄製停止普通
        End If
    End Sub

    ''' <summary>
    ''' On release, the Default profile shows the disabled image and the popup instead of calling
    ''' btnlock.
    ''' </summary>
    Private Sub btn巨集錄製_MouseUp(sender As Object, e As MouseEventArgs) Handles btn巨集錄製.MouseUp
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Then
            btn巨集錄製.Image = imgBtn錄製禁用
            img_pop_up_text.Text = "Default can't modify"
            img_pop_up_text.Visible = True
            img_pop_up.Visible = True

            With Timer4
                .Enabled = True
                .Interval = 1500
            End With
            Exit Sub
        End If
        btnlock()
    End Sub

    Private Sub PanelProfileList_Paint(sender As Object, e As PaintEventArgs) Handles PanelProfileList.Paint

    End Sub

    ''' <summary>
    ''' Clicks left of x=200 select a row: the row is e.Y \ 每行高度 plus the scroll value minus 1. For
    ''' example, with a row height of 30, y=95 and a scroll value of 1, the row is 3. A row is
    ''' selected only above y=505 and when it is below AL頁籤列表.Count. Clicks between x=232 and 247
    ''' move the scroll bar and mark it as grabbed.
    ''' </summary>
    Private Sub PanelProfileList_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelProfileList.MouseDown
        關閉下拉式選單()
        Profile_rename.Text = ""
        Profile_rename.Visible = False
        Dim 行 As Integer

        If e.X < 200 Then

            行 = (e.Y \ 每行高度) + 卷軸.value - 1
            If (e.Y) < 505 Then
                If 行 < AL頁籤列表.Count Then
                    目前按下的profile位置 = 行

                    繪製profile列表()
                End If


            End If
        ElseIf (e.X >= 232 And e.X <= 247) Then
            卷軸移動(e.Y)

            是否點選卷軸 = True

        End If

    End Sub

    ''' <summary>
    ''' While the scroll bar is grabbed, moves inside its strip scroll the list, with redraws
    ''' limited to one per 100 ms. Over the list area, the hovered row is tracked and the list is
    ''' redrawn when the row changes, subject to the same 100 ms limit. Entering the add-button area
    ''' (y 525–588) sets the hover to -1 once and resets profile列表初次flag, so returning to the list
    ''' redraws it.
    ''' </summary>
    Private Sub PanelProfileList_MouseMove(sender As Object, e As MouseEventArgs) Handles PanelProfileList.MouseMove

        Dim 行 As Integer = (卷軸.value - 1) + (e.Y \ 每行高度)
        If (e.X >= 232 And e.X <= 247) And 是否點選卷軸 = True Then
            卷軸移動(e.Y)
            If Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then

                Exit Sub
            End If
            滑鼠所在項目上次繪製時間 = Now
            繪製profile列表()
        End If
        If (e.X > 10 And e.X < 200 And e.Y > 2 And e.Y < 505) Then
            滑鼠所在項目 = 行
            滑鼠在新增按鈕 = 0
            If profile列表初次flag = 0 Then
                profile列表初次flag = 1
                profile列表Y值記錄 = 行
                If Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then

                    Exit Sub
                End If
                滑鼠所在項目上次繪製時間 = Now
                繪製profile列表()
            End If
            If 滑鼠所在項目 = profile列表Y值記錄 Then
                Exit Sub
            End If
            profile列表Y值記錄 = 行
            If Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then

                Exit Sub
            End If
            滑鼠所在項目上次繪製時間 = Now
            繪製profile列表()
        ElseIf (e.X > 10 And e.X < 200 And e.Y > 525 And e.Y < 588) And 滑鼠在新增按鈕 = 0 Then
            滑鼠所在項目 = -1
            滑鼠在新增按鈕 = 1
            profile列表初次flag = 0
            If Now.Subtract(滑鼠所在項目上次繪製時間).TotalMilliseconds < 100 Then
                Exit Sub
            End If
            滑鼠所在項目上次繪製時間 = Now
            繪製profile列表()
        End If

    End Sub


End Class
