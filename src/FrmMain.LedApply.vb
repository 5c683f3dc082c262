' Handles the product picture and the apply button of the main form. The picture has three
' clickable button regions, and each one picks which of three macro tables is being edited.
' Applying turns those three ten-entry tables and the LED settings into 12-byte packets for the
' selected device. Mouse events on the picture go through a hit test that returns 0, 1, 2 or -1,
' then through a throttled redraw that picks a normal, hover, press or focus image for each
' region. Applying queues each packet in AL待處理指令 before sending it, then records the profile name
' for the device, saves the profile and name files, and redraws the profile list. The re-check
' routine finds the device's serial port through WMI, stores it in com.txt, then runs the
' connection and profile-loading steps in a fixed order.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO
Imports System.Drawing.Imaging
Imports FensaNex.Form_ImagesList
Imports FensaNex.colorPicker_color_bar

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sorts the table being edited in place: filled rows go in ascending numeric step order and
    ''' fully blank rows go to the end.
    ''' </summary>
    Private Sub 排序巨集(ByRef 巨集 As ArrayList)
        Dim 前項巨集, 後項巨集 As my巨集
        Select Case 目前正在編輯位置
            Case my位置.Button1
                ' Nine passes of adjacent swaps over indices 0 to 9 are enough to bubble-sort ten
                ' entries by Val of 步驟. The list must hold at least ten items, or the index i + 1
                ' fails.
                For i2 As Integer = 0 To 8
                    For i As Integer = 0 To 8
                        前項巨集 = CType(巨集(i), my巨集)
                        後項巨集 = CType(巨集(i + 1), my巨集)
                        ' Val of an empty step is 0, so blank rows rise to the front here and the
                        ' next loop pushes them back. Example: steps 3, "", 1 become "", 1, 3
                        ' after this loop.
                        If Val(前項巨集.步驟) > Val(後項巨集.步驟) Then
                            巨集(i + 1) = 前項巨集
                            巨集(i) = 後項巨集

                        End If
                    Next
                Next

                ' Each swap moves a fully blank entry one place later, so after nine passes all
                ' blank rows sit at the end. The filled rows keep the order the first loop gave
                ' them.
                For i2 As Integer = 0 To 8
                    For i As Integer = 0 To 8
                        前項巨集 = CType(巨集(i), my巨集)
                        後項巨集 = CType(巨集(i + 1), my巨集)
                        If 前項巨集.步驟 = "" And 前項巨集.按鍵文字 = "" And 前項巨集.duration = "" And 前項巨集.repeat = "" And 前項巨集.delay = "" Then
                            巨集(i + 1) = 前項巨集
                            巨集(i) = 後項巨集
                        End If
                    Next
                Next

            ' Same two passes as Button1. Any other editing position leaves the list unchanged.
            Case my位置.Button2
                For i2 As Integer = 0 To 8
                    For i As Integer = 0 To 8
                        前項巨集 = CType(巨集(i), my巨集)
                        後項巨集 = CType(巨集(i + 1), my巨集)
                        If Val(前項巨集.步驟) > Val(後項巨集.步驟) Then
                            巨集(i + 1) = 前項巨集
                            巨集(i) = 後項巨集

                        End If
                    Next
                Next

                For i2 As Integer = 0 To 8
                    For i As Integer = 0 To 8
                        前項巨集 = CType(巨集(i), my巨集)
                        後項巨集 = CType(巨集(i + 1), my巨集)
                        If 前項巨集.步驟 = "" And 前項巨集.按鍵文字 = "" And 前項巨集.duration = "" And 前項巨集.repeat = "" And 前項巨集.delay = "" Then
                            巨集(i + 1) = 前項巨集
                            巨集(i) = 後項巨集
                        End If
                    Next
                Next

            Case my位置.Button3

                For i2 As Integer = 0 To 8
                    For i As Integer = 0 To 8
                        前項巨集 = CType(巨集(i), my巨集)
                        後項巨集 = CType(巨集(i + 1), my巨集)
                        If Val(前項巨集.步驟) > Val(後項巨集.步驟) Then
                            巨集(i + 1) = 前項巨集
                            巨集(i) = 後項巨集

                        End If
                    Next
                Next

                For i2 As Integer = 0 To 8
                    For i As Integer = 0 To 8
                        前項巨集 = CType(巨集(i), my巨集)
                        後項巨集 = CType(巨集(i + 1), my巨集)
                        If 前項巨集.步驟 = "" And 前項巨集.按鍵文字 = "" And 前項巨集.duration = "" And 前項巨集.repeat = "" And 前項巨集.delay = "" Then
                            巨集(i + 1) = 前項巨集
                            巨集(i) = 後項巨集
                        End If
                    Next
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Entry a is copied field by field into a new my巨集 before the slots are reassigned. Slot b
    ''' then gets a fresh object with a's values, and slot a gets the object that was at b.
    ''' </summary>
    Private Sub 交換兩個巨集內容(ByRef 巨集 As ArrayList, ByVal a As Integer, ByVal b As Integer)
        Dim my1, my2, my3 As my巨集
        my1 = CType(巨集(a), my巨集)
        my2 = CType(巨集(b), my巨集)
        my3 = New my巨集

        my3.是否使用 = my1.是否使用
        my3.步驟 = my1.步驟
        my3.按鍵文字 = my1.按鍵文字
        my3.按鍵代碼 = my1.按鍵代碼
        my3.duration = my1.duration
        my3.repeat = my1.repeat
        my3.delay = my1.delay
        巨集(a) = my2
        巨集(b) = my3
    End Sub


    Private Sub Pic按鈕產品照片_Click(sender As Object, e As EventArgs) Handles Pic按鈕產品照片.Click

    End Sub
    ''' <summary>
    ''' Press closes any open device drop-down, then draws the region under the pointer with its
    ''' pressed image (action 3).
    ''' </summary>
    Private Sub Pic按鈕產品照片_MouseDown(sender As Object, e As MouseEventArgs) Handles Pic按鈕產品照片.MouseDown
        關閉下拉式選單()
        Dim button As Integer = 按到哪個(e.X, e.Y)
        Call 繪製按鈕區域(button, 3)


    End Sub

    ''' <summary>
    ''' Hover uses action 2. Redraws are throttled inside 繪製按鈕區域, so rapid moves repaint at most
    ''' about every 60 ms.
    ''' </summary>
    Private Sub Pic按鈕產品照片_MouseMove(sender As Object, e As MouseEventArgs) Handles Pic按鈕產品照片.MouseMove
        Dim button As Integer = 按到哪個(e.X, e.Y)
        Call 繪製按鈕區域(button, 2)
    End Sub

    Private Sub Pic按鈕產品照片_MouseUp(sender As Object, e As MouseEventArgs) Handles Pic按鈕產品照片.MouseUp
        Dim button As Integer = 按到哪個(e.X, e.Y)
        選定巨集項目 = 20
        ' Regions 0, 1 and 2 map to Button1, Button2 and Button3. The chosen button's image and
        ' Tag become selected (1), the other two become normal (0), and its table is drawn from
        ' row 0.
        If button = 0 Then
            目前正在編輯位置 = my位置.Button1
            btn巨集1.Image = img巨集按鈕選定
            btn巨集2.Image = img巨集按鈕普通
            btn巨集3.Image = img巨集按鈕普通
            btn巨集1.Tag = 1
            btn巨集2.Tag = 0
            btn巨集3.Tag = 0

            Call 繪製巨集內容(profileButton1內容, 0)
            ' The macro name is the button text after the first slash, so "1/Jump" gives "Jump".
            ' With no slash, IndexOf returns -1 and the whole text is kept.
            txt巨集名稱.Text = btn巨集1.Text.Substring(btn巨集1.Text.IndexOf("/") + 1)

        ElseIf button = 1 Then
            目前正在編輯位置 = my位置.Button2
            btn巨集1.Image = img巨集按鈕普通
            btn巨集2.Image = img巨集按鈕選定
            btn巨集3.Image = img巨集按鈕普通
            btn巨集1.Tag = 0
            btn巨集2.Tag = 1
            btn巨集3.Tag = 0
            Call 繪製巨集內容(profileButton2內容, 0)
            txt巨集名稱.Text = btn巨集2.Text.Substring(btn巨集2.Text.IndexOf("/") + 1)

        ElseIf button = 2 Then
            目前正在編輯位置 = my位置.Button3
            btn巨集1.Image = img巨集按鈕普通
            btn巨集2.Image = img巨集按鈕普通
            btn巨集3.Image = img巨集按鈕選定
            btn巨集1.Tag = 0
            btn巨集2.Tag = 0
            btn巨集3.Tag = 1
            Call 繪製巨集內容(profileButton3內容, 0)
            txt巨集名稱.Text = btn巨集3.Text.Substring(btn巨集3.Text.IndexOf("/") + 1)


        End If
        ' A release outside all regions (-1) changes no selection and only repaints.
        Call 繪製按鈕區域(button, 4)
    End Sub

    ''' <summary>
    ''' Repaints the product picture in this order: background, base image, then the three button
    ''' images. Each button image comes from 確認圖片, using the given action for the button under the
    ''' pointer and -1 for the others.
    ''' </summary>
    Private Sub 繪製按鈕區域(按到的按鈕 As Integer, 動作 As Integer, Optional ByVal 強制繪製 As Boolean = False)
        ' Calls within 60 ms of the last repaint are dropped unless 強制繪製 is set. The timestamp is
        ' updated only when drawing actually happens.
        If Now.Subtract(Button上次繪製時間).TotalMilliseconds < 60 And 強制繪製 = False Then
            Exit Sub

        End If
        Button上次繪製時間 = Now
        Dim 背景色 As Color
        ' The Default profile uses a fixed light blue. Other profiles use the red, green and blue
        ' values in profileLED內容(0) to (2).
        If txtProfile名稱.Text = "Default" Then
            背景色 = Color.FromArgb(104, 220, 255)
        Else
            背景色 = Color.FromArgb(profileLED內容(0), profileLED內容(1), profileLED內容(2))
        End If

        Gbutton.Clear(背景色)

        Dim img_liberator_Base2 As Image
        Dim img左鍵 As Image = 確認圖片(0, IIf(按到的按鈕 = 0, 動作, -1))
        Dim img右鍵 As Image = 確認圖片(1, IIf(按到的按鈕 = 1, 動作, -1))
        Dim img上鍵 As Image = 確認圖片(2, IIf(按到的按鈕 = 2, 動作, -1))

        ' A value of 3 in profileLED內容(3) selects the coloured base image; any other value selects
        ' the empty one.
        If profileLED內容(3) <> 3 Then
            img_liberator_Base2 = img_liberator_light_empty
        Else
            img_liberator_Base2 = img_liberator_light_color
        End If
        Gbutton.DrawImage(img_liberator_Base2, 0, 0, 380, 495)

        ' These rectangles match the hit areas in 按到哪個, so moving one means moving the other.
        Gbutton.DrawImage(img左鍵, 60, 130, 65, 115)
        Gbutton.DrawImage(img右鍵, 255, 130, 65, 115)
        Gbutton.DrawImage(img上鍵, 75, 0, 230, 130)


        Pic按鈕產品照片.Image = bmpButton

    End Sub

    ''' <summary>
    ''' Returns the image for button index 按鈕 (0 left, 1 right, 2 up) and an action (-1 idle, 2
    ''' hover, 3 press, 4 focus). An idle button equal to the current editing position gets its
    ''' focus image, so the selected button stays highlighted.
    ''' </summary>
    Private Function 確認圖片(按鈕 As Integer, 動作 As Integer) As Image
        If 按鈕 = 目前正在編輯位置 And 動作 = -1 Then

            If 目前正在編輯位置 = my位置.Button1 Then
                Return btn_lierator_left_focus

            ElseIf 目前正在編輯位置 = my位置.Button2 Then
                Return btn_lierator_right_focus

            ElseIf 目前正在編輯位置 = my位置.Button3 Then
                Return btn_liberator_up_focus

            End If

        End If

        If 動作 = -1 Then
            If 按鈕 = 0 Then
                Return btn_lierator_left_nor
            ElseIf 按鈕 = 1 Then
                Return btn_lierator_right_nor
            ElseIf 按鈕 = 2 Then
                Return btn_liberator_up_nor
            End If

        ElseIf 動作 = 2 Then
            If 按鈕 = 0 Then
                Return btn_lierator_left_over
            ElseIf 按鈕 = 1 Then
                Return btn_lierator_right_over
            ElseIf 按鈕 = 2 Then
                Return btn_liberator_up_over
            End If
        ElseIf 動作 = 3 Then
            If 按鈕 = 0 Then
                Return btn_lierator_left_press
            ElseIf 按鈕 = 1 Then
                Return btn_lierator_right_press
            ElseIf 按鈕 = 2 Then
                Return btn_liberator_up_press
            End If
        ElseIf 動作 = 4 Then
            If 按鈕 = 0 Then
                Return btn_lierator_left_focus
            ElseIf 按鈕 = 1 Then
                Return btn_lierator_right_focus
            ElseIf 按鈕 = 2 Then
                Return btn_liberator_up_focus
            End If
        End If


        ' Any combination not handled above, such as an index outside 0 to 2, falls through to the
        ' right press image.
        Return btn_lierator_right_press
    End Function

    ''' <summary>
    ''' Hit test with strict bounds, so edge pixels such as x = 60 or y = 130 return -1. Example:
    ''' (100, 200) lies inside x 60..125 and y 130..245, giving 0, the left button.
    ''' </summary>
    Private Function 按到哪個(x As Integer, y As Integer) As Integer

        If x > 75 And x < 305 And y > 0 And y < 130 Then
            Return 2
        ElseIf x > 60 And x < 125 And y > 130 And y < 245 Then
            Return 0
        ElseIf x > 255 And x < 320 And y > 130 And y < 245 Then
            Return 1
        End If
        Return -1
    End Function

    Private Sub btnLEDApply_Click(sender As Object, e As EventArgs) Handles btnLEDApply.Click
        ' Clicks within 3 seconds of the last accepted apply are ignored. The time is recorded
        ' only after the connection and profile checks pass, so a rejected click does not start
        ' the wait.
        If Now.Subtract(上次按下apply時間).TotalSeconds <= 3 Then
            Exit Sub
        End If
        Dim popup As PopConnect
        popup = New PopConnect


        ' The dialog text goes through the shared Msg field, which is set before ShowDialog and
        ' cleared afterwards.
        If Link_status_msg.Visible = True Then
            Msg = "Please check device connect status"
            popup.ShowDialog()

            Msg = ""
            Exit Sub
        End If

        If txtProfile名稱.Text = "" Then
            Msg = "Please select a profile"
            popup.ShowDialog()
            Msg = ""
            Exit Sub
        End If
        上次按下apply時間 = Now
        img_pop_up_text1.Text = "Setting are applied"
        img_pop_up_text1.Visible = True
        img_pop_up1.Visible = True
        ' Shows the applied notice and starts Timer4 at 1500 ms.
        With Timer4
            .Enabled = True
            .Interval = 1500

        End With

        'cmd 01

        Dim bt As my巨集
        Dim my收發資料1 As my收發資料
        Dim s As String = ""
        ' 12-byte packet layout: byte 2 is device number * 16 + target, bytes 3 to 9 carry the
        ' payload, and the loops never touch bytes 0, 1, 10 and 11.
        Dim data As Byte() = {66, 77, 16, 255, 255, 255, 0, 01, 100, 0, 77, 66}
        Dim i As Integer

        Dim out() As Byte

        寫入紀錄檔("start sending LED commands............")


        Try
            寫入紀錄檔("start sending commands............")
            For i = 0 To 9
                bt = profileButton1內容(i)
                ' Target 1 is Button1; for example, device 2 gives 2 * 16 + 1 = 33.
                data(2) = 目前第幾台設備 * 16 + 1
                ' The slot index goes in the high nibble and the step number in the low nibble:
                ' slot 4 with step "3" gives 4 * 16 + 3 = 67.
                data(3) = Val(bt.步驟) + i * 16
                data(4) = bt.按鍵代碼
                ' Duration and delay are sent high byte first, so "300" becomes 1 and 44 (1 * 256
                ' + 44). A duration or delay above 65535, or a repeat above 255, overflows the
                ' Byte conversion and jumps to the Catch.
                data(5) = Val(bt.duration) \ 256
                data(6) = Val(bt.duration) Mod 256
                data(7) = Val(bt.repeat)
                data(8) = Val(bt.delay) \ 256
                data(9) = Val(bt.delay) Mod 256
                my收發資料1 = New my收發資料
                my收發資料1.開始時間 = Now
                my收發資料1.是否成功 = False
                my收發資料1.重試次數 = 0

                ' Key codes 0 and 165 send the empty template instead, with only the target and
                ' slot filled. From then on data refers to that template copy, so later slots in
                ' all three loops are written over it rather than over the original literal.
                If bt.按鍵代碼 = 0 Or bt.按鍵代碼 = 165 Then
                    data = 空的訊息樣板.Clone
                    data(2) = 目前第幾台設備 * 16 + 1
                    data(3) = i * 16

                End If
                ' The queued entry gets its own copy because data is rewritten on the next
                ' iteration.
                my收發資料1.data = data.Clone

                AL待處理指令.Add(my收發資料1)


                Call 送出訊息(data)

                ' A 10 ms pause follows each Button1 packet only; the Button2 and Button3 loops
                ' send back to back.
                Thread.Sleep(10)
                s = ""
                ' Logs all 12 bytes as two-digit hex values separated by spaces.
                For j As Integer = 0 To 11
                    s = s + data(j).ToString("X2") + " "
                Next
                寫入紀錄檔("button1:" & s)
            Next


            For i = 0 To 9
                bt = profileButton2內容(i)
                ' Target 2 is Button2. The layout and the empty-entry rule are the same as in the
                ' first loop.
                data(2) = 目前第幾台設備 * 16 + 2
                data(3) = Val(bt.步驟) + (i) * 16
                data(4) = bt.按鍵代碼
                data(5) = Val(bt.duration) \ 256
                data(6) = Val(bt.duration) Mod 256
                data(7) = Val(bt.repeat)
                data(8) = Val(bt.delay) \ 256
                data(9) = Val(bt.delay) Mod 256
                my收發資料1 = New my收發資料
                my收發資料1.開始時間 = Now
                my收發資料1.是否成功 = False
                my收發資料1.重試次數 = 0

                If bt.按鍵代碼 = 0 Or bt.按鍵代碼 = 165 Then
                    data = 空的訊息樣板.Clone
                    data(2) = 目前第幾台設備 * 16 + 2
                    data(3) = i * 16

                End If
                my收發資料1.data = data.Clone

                AL待處理指令.Add(my收發資料1)

                Call 送出訊息(data)


                s = ""
                For j As Integer = 0 To 11
                    s = s + data(j).ToString("X2") + " "
                Next
                寫入紀錄檔("button2:" & s)
            Next



            For i = 0 To 9
                bt = profileButton3內容(i)
                ' Target 3 is Button3, built the same way.
                data(2) = 目前第幾台設備 * 16 + 3
                data(3) = Val(bt.步驟) + (i) * 16
                data(4) = bt.按鍵代碼
                data(5) = Val(bt.duration) \ 256
                data(6) = Val(bt.duration) Mod 256
                data(7) = Val(bt.repeat)
                data(8) = Val(bt.delay) \ 256
                data(9) = Val(bt.delay) Mod 256
                my收發資料1 = New my收發資料
                my收發資料1.開始時間 = Now
                my收發資料1.是否成功 = False
                my收發資料1.重試次數 = 0


                If bt.按鍵代碼 = 0 Or bt.按鍵代碼 = 165 Then
                    data = 空的訊息樣板.Clone
                    data(2) = 目前第幾台設備 * 16 + 3
                    data(3) = i * 16

                End If
                my收發資料1.data = data.Clone

                AL待處理指令.Add(my收發資料1)


                Call 送出訊息(data)


                s = ""
                For j As Integer = 0 To 11
                    s = s + data(j).ToString("X2") + " "
                Next
                寫入紀錄檔("button3:" & s)
            Next


            out = {66, 77, 16, 255, 255, 255, 0, 01, 100, 0, 77, 66}

            ' Target 4 carries the LED settings: colour in bytes 3 to 5, mode in byte 6, and bytes
            ' 7 to 9 derived from profileLED內容(4) to (6).
            out(2) = 目前第幾台設備 * 16 + 4
            out(3) = profileLED內容(0)
            out(4) = profileLED內容(1)
            out(5) = profileLED內容(2)
            out(6) = profileLED內容(3)
            ' Double-to-Byte conversion rounds halves to even, so 15 / 10 = 1.5 is sent as 2 and
            ' 40 * 2.5 is sent as 100. Results above 255 throw and are caught below.
            out(7) = profileLED內容(4) / 10
            out(8) = profileLED內容(5) * 2.5
            out(9) = profileLED內容(6)


            my收發資料1 = New my收發資料

            ' out is a fresh array that is not reused afterwards, so it is queued without cloning.
            my收發資料1.data = out
            my收發資料1.開始時間 = Now
            my收發資料1.是否成功 = False
            my收發資料1.重試次數 = 0
            AL待處理指令.Add(my收發資料1)
            Call 送出訊息(out)


            s = ""
            For j As Integer = 0 To 11
                s = s + out(j).ToString("X2") + " "
            Next
            寫入紀錄檔("breathing:" & s)

        Catch ex As Exception
            寫入紀錄檔("breathing LED Apply:" & ex.Message)
        End Try
        ' This runs even if sending threw. The per-device label and the profile名稱 slot (device
        ' number minus 1) take the applied profile name; device numbers outside 1 to 4 update
        ' neither.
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
        ' The header entry shows the applied profile and is made visible.
        Liberator0_profile.Text = txtProfile名稱.Text
        Liberator0.BackColor = Color.FromArgb(28, 30, 35)
        Liberator0.Visible = True
        Liberator0_profile.BackColor = Color.FromArgb(28, 30, 35)
        Liberator0_profile.Visible = True


        ' Default is never written to a profile file, but the log line below is written either
        ' way.
        If txtProfile名稱.Text <> "Default" Then
            寫入檔案(System.Windows.Forms.Application.StartupPath & "\userProfile\" &
                     txtProfile名稱.Text & ".profile")
        End If
        寫入紀錄檔("write " & System.Windows.Forms.Application.StartupPath & "\userProfile\" &
                 txtProfile名稱.Text & ".profile")

        寫入Profile_name(System.Windows.Forms.Application.StartupPath & "\Profile_name.txt")
        寫入紀錄檔("write " & System.Windows.Forms.Application.StartupPath & "\Profile_name.txt")


        寫入紀錄檔("finish............")
        寫入紀錄檔(" ")

        ' Redraws the profile list so it reflects the names just saved.
        Call 繪製profile列表()


    End Sub

    ''' <summary>
    ''' Press, hover and release swap the apply button's image; press also closes the device
    ''' drop-down.
    ''' </summary>
    Private Sub btnLEDApply_MouseDown(sender As Object, e As MouseEventArgs) Handles btnLEDApply.MouseDown
        關閉下拉式選單()
        btnLEDApply.Image = imgBtn按下
    End Sub
    Private Sub btnLEDApply_MouseEnter(sender As Object, e As EventArgs) Handles btnLEDApply.MouseEnter
        btnLEDApply.Image = imgBtn經過
    End Sub
    Private Sub btnLEDApply_MouseLeave(sender As Object, e As EventArgs) Handles btnLEDApply.MouseLeave
        btnLEDApply.Image = imgBtn普通
    End Sub

    Private Sub btnLEDApply_MouseUp(sender As Object, e As MouseEventArgs) Handles btnLEDApply.MouseUp
        btnLEDApply.Image = imgBtn普通
    End Sub

    ''' <summary>
    ''' Locks the form during recording. When 開始錄製 is 0 the listed controls are enabled and the
    ''' record image is shown; any other value disables them and shows the stop image.
    ''' </summary>
    Private Sub btnlock()
        If 開始錄製 = 0 Then
            btn巨集錄製.Image = imgBtn錄製普通
            pic巨集輸入.Enabled = True
            PanelProfileList.Enabled = True
            btn光線.Enabled = True
            Pic按鈕產品照片.Enabled = True
            btnExport.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            Profile_combobox.Enabled = True
            btn問號.Enabled = True
            btn底線.Enabled = True
            Profile_combobox_drop.Enabled = True
            txt巨集名稱.Enabled = True

        Else
            btn巨集錄製.Image = imgBtn錄製停止普通
            pic巨集輸入.Enabled = False
            PanelProfileList.Enabled = False
            btn光線.Enabled = False
            Pic按鈕產品照片.Enabled = False
            btnExport.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            Profile_combobox.Enabled = False
            btn問號.Enabled = False
            btn底線.Enabled = False
            Profile_combobox_drop.Enabled = False
            txt巨集名稱.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' Acts only when 機台comboboxflag is 1: it clears the flag, restores each device entry's text
    ''' colours, and hides the list, its profile labels and the hover marker.
    ''' </summary>
    Private Sub 關閉下拉式選單()
        If 機台comboboxflag = 1 Then
            機台comboboxflag = 0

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
    ''' Finds the device's COM port, then reinitialises the connection, device states and profile
    ''' list in order.
    ''' </summary>
    Private Sub 重新檢查裝置連接狀態()
        '由GetObject依序檢查裝置的連接狀態
        Dim objSWbemServices, objItems As Object
        ' The ID is 21 characters long, which is why each PNPDeviceID is cut to 21 characters
        ' before the exact comparison.
        Dim USBdeviceId As String = "USB\VID_0DB0&PID_4C42"
        Dim COMdeviceId As String = ""
        ic_1P.Visible = False
        ic_2P.Visible = False
        ic_3P.Visible = False
        ic_4P.Visible = False
        Dim i As Integer
        ' The WMI lookup runs outside the Try block, so a failure here propagates to the caller.
        objSWbemServices = CreateObject("WbemScripting.SWbemLocator").ConnectServer()
        For Each objItems In objSWbemServices.instancesof("win32_serialport")
            COMdeviceId = objItems.pnpdeviceid
            If COMdeviceId.Length > 21 Then
                COMdeviceId = COMdeviceId.Substring(0, 21)

                If String.Compare(USBdeviceId, COMdeviceId) = 0 Then
                    ' Each match overwrites com.txt with the port name, such as "COM5", so when
                    ' several ports match the last one enumerated wins. No match leaves the file
                    ' as it was.
                    My.Computer.FileSystem.WriteAllText(System.Windows.Forms.Application.StartupPath & "\com.txt", objItems.deviceid, False)
                End If

            End If

        Next

        Try
            ' The pending command list starts empty before any connection traffic.
            AL待處理指令 = New ArrayList
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\com.txt") = True Then
                COMPort = My.Computer.FileSystem.ReadAllText(System.Windows.Forms.Application.StartupPath & "\com.txt")
                ' Substring(3) strips the "COM" prefix, so "COM5" shows as "5".
                txtCom.Text = COMPort.Substring(3)
            Else
                寫入紀錄檔("COM file does not exist")
                ' Without a stored port, COM99 is written to the file and used.
                My.Computer.FileSystem.WriteAllText(System.Windows.Forms.Application.StartupPath & "\com.txt", "COM99", False)
                COMPort = "COM99"
                txtCom.Text = "99"

            End If


            寫入紀錄檔("initialization :COM file")

            '讀取COM檔
            Call 嘗試連線()
            寫入紀錄檔("initialization :try connecting")


            ' Order matters here: device profile names are read before 機器狀態 copies them, and the
            ' connection test follows the state reset.
            Call 讀取設備使用的profile名稱()
            寫入紀錄檔("initialization :load device used profile name")
            For i = 0 To 3
                機器狀態(i).狀態 = my狀態.初始 '清除舊的狀態資料
                機器狀態(i).名稱 = profile名稱(i)
            Next

            Call 送出連線測試指令() '確認有無連線
            寫入紀錄檔("initialization :send connection test command")

            ' The tab list is recreated empty before the profile list is loaded and drawn.
            AL頁籤列表 = New ArrayList
            Call 讀取profile列表()
            寫入紀錄檔("initialization :load profile list")
            Call 繪製profile列表()
            寫入紀錄檔("initialization :draw profile list")
            選定巨集項目 = 20

            ' When the connection warning is hidden, the header shows device 1's name and profile.
            If Link_status_msg.Visible = False Then
                Liberator0_profile.Text = profile名稱(0)
                Liberator0.Text = Liberator1.Text
                Liberator0.Visible = True
                Liberator0_profile.Visible = True
            End If


        Catch ex As Exception
            寫入紀錄檔("initialization : " & ex.Message)

        End Try
    End Sub

End Class
