' Keeps the device link and the inline macro editor running for the main form. One part resends
' queued device commands that have had no answer after 3 seconds, and ends a timed breathing LED
' effect 5 seconds after it starts. The other part drives txt輸入框, whose Tag holds "row,column".
' Column 2 records a pressed key or mouse button, and other columns take typed text that is
' committed on Enter or when the pointer leaves. Every handler picks the profile array from
' 目前正在編輯位置, edits one entry with 更新某一步驟, stores it back, redraws with 繪製巨集內容, then hides the box
' and gives focus to TextBox1; MouseDown sets 是否滑鼠事件 so that the MouseLeave that follows does not
' commit a second time.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deals with at most two queued commands per call. The count covers resends and removals but
    ''' not entries that are still waiting. Each send or removal is logged, and any exception ends
    ''' the retry pass without reaching the breathing-effect check, because that check is in its own
    ''' Try.
    ''' </summary>
    Private Sub 處理送出訊息()
        Dim strtemp As String

        Dim i As Integer

        Dim 處理筆數 As Integer = 0
        Try
            ' Walks backwards so that RemoveAt(i) only shifts entries that have already been
            ' visited.
            For i = AL待處理指令.Count - 1 To 0 Step -1
                If 處理筆數 >= 2 Then Exit For
                Dim x As my收發資料 = AL待處理指令(i)
                ' An entry is resent once fewer than 3 retries have been made and more than 3
                ' seconds have passed since its last send. For example, an entry sent at t=0 is
                ' resent just after t=3 s with 重試次數=1, and again after about 6 s and 9 s. On the
                ' next visit after that it reaches the removal branch.
                If x.重試次數 < 3 And Now.Subtract(x.開始時間).TotalSeconds > 3 Then
                    x.重試次數 += 1
                    x.開始時間 = Now
                    AL待處理指令(i) = x '防止檔案中斷 沒有儲存到 有可能會發現這個指令不會殺掉 檔案一直重試
                    送出訊息(x.data)
                    ' Two resends per call at 20 ms each block the caller for about 40 ms at most.
                    Threading.Thread.Sleep(20)
                    strtemp = "send again:"
                    ' The log dumps only the first 12 bytes. Shorter data throws here, and the
                    ' Catch below ends the whole pass.
                    For t = 0 To 11
                        strtemp &= x.data(t).ToString("X2") & " "
                    Next
                    strtemp &= " " & x.重試次數.ToString & " times" & AL待處理指令.Count.ToString
                    Module1.寫入紀錄檔(strtemp)
                ElseIf x.重試次數 >= 3 Then
                    ' An entry that has used its three retries is dropped without another send,
                    ' and the drop counts toward the two-per-call limit.
                    AL待處理指令.RemoveAt(i)
                Else
                    ' Entries still inside their 3-second window are skipped and do not use up the
                    ' per-call limit.
                    Continue For
                End If
                處理筆數 += 1
            Next
        Catch ex As Exception
            Module1.寫入紀錄檔("Process send messages:" & ex.Message)
        End Try
        Try
            ' This check runs even when the retry pass above failed.
            If 啟動機器切換時的呼吸效果 Then
                ' Clearing the flag before sending means the closing command goes out only once
                ' per start of the effect.
                If Now.Subtract(呼吸效果啟動時間).TotalSeconds > 5 Then
                    啟動機器切換時的呼吸效果 = False

                    '呼吸效果詳解
                    Dim cmd() As Byte = {&H42, &H4D, &H10, &HFF, &HFF, &HFF, &H0, &H1, &H64, &H0, &H4D, &H42}
                    ' The device number goes in the upper part of byte 2 and the mode 4 in the
                    ' lower part. For example, device 2 gives 2*16+4 = 36 (&H24). A device number
                    ' of 16 or more overflows the byte, and the Catch below logs it.
                    cmd(2) = Module1.目前第幾台設備 * 16 + &H4  '設定第幾台設備 breathing effect
                    cmd(3) = Module1.profileLED內容(0) ' R
                    cmd(4) = Module1.profileLED內容(1) ' G
                    cmd(5) = Module1.profileLED內容(2) ' B
                    cmd(6) = Module1.profileLED內容(3) ' on off
                    ' The division yields a Double, and storing it into a Byte rounds it. A stored
                    ' 30 becomes 3, and 25 becomes 2 because .NET rounds halves to the even
                    ' number.
                    cmd(7) = Module1.profileLED內容(4) / 10 ' 2 times  duration 00 off  0.1s - 0.5s   10 - 50
                    ' Scales the stored 1–100 value up by 2.5, so 40 becomes 100. Values above 102
                    ' exceed 255 and throw an overflow that is caught below.
                    cmd(8) = Module1.profileLED內容(5) * 2.5 'On off 降低至不透明度的百分比   1-100
                    cmd(9) = Module1.profileLED內容(6)
                    送出訊息(cmd)
                    Module1.寫入紀錄檔("close" + cmd(2).ToString + "device breathing effect")
                End If


            End If
        Catch ex As Exception
            Module1.寫入紀錄檔("breathing effect when the device switch is activated:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds ListBox2 with one line per queued command: its first 12 bytes as hex with no
    ''' spaces, followed by the retry count.
    ''' </summary>
    Private Sub 列出待處理指令()
        Dim i As Integer
        Dim b As Module1.my收發資料
        Dim temp As String

        ListBox2.Items.Clear()
        For i = 0 To AL待處理指令.Count - 1
            b = AL待處理指令(i)
            temp = ""
            For x = 0 To 11
                temp = temp & b.data(x).ToString("X2")
            Next
            ListBox2.Items.Add(temp & " 重試-" & b.重試次數.ToString)
        Next
        ' Pumps the message queue so the list repaints at once. Other event handlers may also run
        ' at this point.
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Sends the plain breathing template for the current device, then arms the flag and timestamp
    ''' that 處理送出訊息 checks. After 5 seconds, that method sends the command built from profileLED內容.
    ''' If the send throws, the effect is never armed.
    ''' </summary>
    Private Sub 送出切換機器的呼吸效果()
        Try
            Dim cmd() As Byte = {&H42, &H4D, &H10, &HFF, &HFF, &HFF, &H0, &H1, &H64, &H0, &H4D, &H42}
            cmd(2) = Module1.目前第幾台設備 * 16 + &H4
            送出訊息(cmd)

            啟動機器切換時的呼吸效果 = True
            呼吸效果啟動時間 = Now

            寫入紀錄檔("start up" + cmd(2).ToString + "device breathing effect")
        Catch ex As Exception
            Module1.寫入紀錄檔("sends the breathing effect of the switch device:" & ex.Message)
        End Try
    End Sub

    Private Sub InputDetect_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles InputDetect.PreviewKeyDown
        '在 keyup event前執行
        If e.KeyData = Keys.Tab Then
            ' Makes Tab reach the key events as input instead of moving focus.
            e.IsInputKey = True
        End If

        ' KeyData includes modifier keys, so combinations such as Shift+Tab or Ctrl+Up do not
        ' match and keep their normal navigation behaviour.
        If e.KeyData = Keys.Up Or e.KeyData = Keys.Down Or e.KeyData = Keys.Left Or e.KeyData = Keys.Right Or e.KeyData = Keys.Space Then
            e.IsInputKey = True
        End If


    End Sub
    ''' <summary>
    ''' Only Tab needs this here, so that it can be recorded as a macro key.
    ''' </summary>
    Private Sub txt輸入框_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txt輸入框.PreviewKeyDown
        If e.KeyData = Keys.Tab Then
            e.IsInputKey = True
        End If
    End Sub

    Private Sub txt輸入框_TextChanged(sender As Object, e As EventArgs) Handles txt輸入框.TextChanged

    End Sub

    ''' <summary>
    ''' Tag must contain a comma, for example "3,2" gives row i=3 and column x=2. Without a comma,
    ''' IndexOf returns -1 and Substring throws.
    ''' </summary>
    Private Sub txt輸入框_KeyDown(sender As Object, e As KeyEventArgs) Handles txt輸入框.KeyDown
        '由流程結構推論 此時才寫入巨集陣列內容
        Dim str As String = txt輸入框.Tag
        Dim i As Integer = Val(str.Substring(0, str.IndexOf(",")))
        Dim x As Integer = Val(str.Substring(str.IndexOf(",") + 1))
        Dim 巨集1 As Module1.my巨集
        Dim 巨集2 As Module1.my巨集
        Dim 按鍵 As String = ""
        Dim 編號 As Module1.my按鍵定義
        Dim 新的步驟 As Integer = 1

        ' In the key column, any key-down (including Enter) is recorded as the key itself. In
        ' other columns, only Enter commits the typed text.
        If x = 2 Then
            排序flag = 1
            If 目前正在編輯位置 = Module1.my位置.Button1 Then
                巨集1 = profileButton1內容(i)
                ' Resolves the key name and code, telling left and right modifier keys apart.
                Call 取得按鍵(e, 按鍵, 編號)
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, 按鍵, 編號)
                ' A new entry gets the smallest positive step number not used by rows 0–9. Ten
                ' full passes are enough because each pass moves the candidate at least once while
                ' it is still taken. For example, steps {2,1}: the first pass reaches 2, and the
                ' second pass reaches 3.
                If 巨集1.步驟 = "" Then
                    For ii = 0 To 9
                        For iii = 0 To 9
                            巨集2 = Module1.profileButton1內容(iii)
                            If Val(巨集2.步驟) = 新的步驟 Then
                                新的步驟 += 1
                            End If
                        Next
                    Next
                    巨集1.步驟 = 新的步驟
                End If
                ' Defaults are filled in only when all three timing fields are empty, so a partly
                ' edited entry keeps its values.
                If 巨集1.duration = "" And 巨集1.repeat = "" And 巨集1.delay = "" Then
                    巨集1.duration = 1
                    巨集1.repeat = 1
                    巨集1.delay = 0
                End If
                ' Writes the edited entry back into the array; otherwise the redraw and later
                ' saves would not see it.
                profileButton1內容(i) = 巨集1
                Call 繪製巨集內容(profileButton1內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                巨集1 = profileButton2內容(i)
                Call 取得按鍵(e, 按鍵, 編號)
                ' Same steps as for Button1, applied to the second button's array.
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, 按鍵, 編號)
                If 巨集1.步驟 = "" Then
                    For ii = 0 To 9
                        For iii = 0 To 9
                            巨集2 = Module1.profileButton2內容(iii)
                            If Val(巨集2.步驟) = 新的步驟 Then
                                新的步驟 += 1
                            End If
                        Next
                    Next
                    巨集1.步驟 = 新的步驟
                End If
                If 巨集1.duration = "" And 巨集1.repeat = "" And 巨集1.delay = "" Then
                    巨集1.duration = 1
                    巨集1.repeat = 1
                    巨集1.delay = 0
                End If
                profileButton2內容(i) = 巨集1
                Call 繪製巨集內容(profileButton2內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                巨集1 = profileButton3內容(i)
                Call 取得按鍵(e, 按鍵, 編號)
                ' Same steps as for Button1, applied to the third button's array.
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, 按鍵, 編號)
                If 巨集1.步驟 = "" Then
                    For ii = 0 To 9
                        For iii = 0 To 9
                            巨集2 = Module1.profileButton3內容(iii)
                            If Val(巨集2.步驟) = 新的步驟 Then
                                新的步驟 += 1
                            End If
                        Next
                    Next
                    巨集1.步驟 = 新的步驟
                End If
                If 巨集1.duration = "" And 巨集1.repeat = "" And 巨集1.delay = "" Then
                    巨集1.duration = 1
                    巨集1.repeat = 1
                    巨集1.delay = 0
                End If
                profileButton3內容(i) = 巨集1
                Call 繪製巨集內容(profileButton3內容, 0)
            End If

            ' Hiding the box and moving focus stops the next keystroke from overwriting the step
            ' just recorded.
            txt輸入框.Text = ""
            txt輸入框.Visible = False
            TextBox1.Focus()


        ElseIf e.KeyCode = Keys.Enter Then
            ' Commits typed text with an empty key name and the KEYBOARD_ERROR_ROLLOVER code, and
            ' without numbering or default filling.
            If 目前正在編輯位置 = Module1.my位置.Button1 Then
                巨集1 = profileButton1內容(i)
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton1內容(i) = 巨集1
                Call 繪製巨集內容(profileButton1內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                巨集1 = profileButton2內容(i)
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton2內容(i) = 巨集1
                Call 繪製巨集內容(profileButton2內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                巨集1 = profileButton3內容(i)
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton3內容(i) = 巨集1
                Call 繪製巨集內容(profileButton3內容, 0)
            End If

            txt輸入框.Text = ""
            txt輸入框.Visible = False
            TextBox1.Focus()
            ' Unlike the key column, which only sets 排序flag, a text commit sorts the array right
            ' away and redraws it again in its new order.
            If 目前正在編輯位置 = Module1.my位置.Button1 Then
                排序巨集(profileButton1內容)
                Call 繪製巨集內容(profileButton1內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                排序巨集(profileButton2內容)
                Call 繪製巨集內容(profileButton2內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                排序巨集(profileButton3內容)
                Call 繪製巨集內容(profileButton3內容, 0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles only PrintScreen, because it is read on key-up. Any other key returns straight away
    ''' and leaves the KeyDown result in place. No step number or timing defaults are filled in
    ''' here.
    ''' </summary>
    Private Sub txt輸入框_KeyUp(sender As Object, e As KeyEventArgs) Handles txt輸入框.KeyUp
        '由流程結構推論 此時才寫入巨集陣列內容
        Dim str As String = txt輸入框.Tag
        Dim i As Integer = Val(str.Substring(0, str.IndexOf(",")))
        Dim x As Integer = Val(str.Substring(str.IndexOf(",") + 1))
        Dim 巨集 As Module1.my巨集
        Dim 按鍵 As String = ""
        Dim 編號 As Module1.my按鍵定義
        Dim 是真prtsc = False

        If x = 2 Then
            是真prtsc = 取得prtsc按鍵(e, 按鍵, 編號)
            If 是真prtsc = False Then Exit Sub

            If 目前正在編輯位置 = Module1.my位置.Button1 Then
                巨集 = profileButton1內容(i)


                Call 更新某一步驟(巨集, x, txt輸入框.Text, 按鍵, 編號)

                profileButton1內容(i) = 巨集

                Call 繪製巨集內容(profileButton1內容, 0)


            ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                巨集 = profileButton2內容(i)


                Call 更新某一步驟(巨集, x, txt輸入框.Text, 按鍵, 編號)

                profileButton2內容(i) = 巨集

                Call 繪製巨集內容(profileButton2內容, 0)


            ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                巨集 = profileButton3內容(i)


                Call 更新某一步驟(巨集, x, txt輸入框.Text, 按鍵, 編號)

                profileButton3內容(i) = 巨集

                Call 繪製巨集內容(profileButton3內容, 0)

            End If

            txt輸入框.Text = ""
            txt輸入框.Visible = False
            TextBox1.Focus()

            '不處理enter 不處理sort

        End If
    End Sub

    ''' <summary>
    ''' Fills name and code only for Snapshot. For any other key it returns False and leaves both
    ''' ByRef arguments unchanged.
    ''' </summary>
    Private Function 取得prtsc按鍵(e As System.Windows.Forms.KeyEventArgs, ByRef name As String, ByRef code As Module1.my按鍵定義) As Boolean
        If e.KeyCode = Keys.Snapshot Then
            name = "PrintScreen"
            code = Module1.my按鍵定義.KEYBOARD_PRINTSCREEN
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' KeyEventArgs reports only a generic Shift, Alt or Control, so the side is found by asking
    ''' for the state of the left and right keys. A negative result or 1 counts as pressed, and the
    ''' left key is checked first, so when both are held the left one wins.
    ''' </summary>
    Private Sub 取得按鍵(e As System.Windows.Forms.KeyEventArgs, ByRef name As String, ByRef code As Module1.my按鍵定義)
        Dim n1, n2 As Integer

        If e.KeyCode = Keys.ShiftKey Then

            n1 = Module1.GetAsyncKeyState(Keys.LShiftKey)
            n2 = Module1.GetAsyncKeyState(Keys.RShiftKey)

            ' If neither side reads as pressed, name and code stay as the caller passed them: an
            ' empty name and the default code.
            If n1 < 0 Or n1 = 1 Then
                name = "LShiftKey"
                code = Module1.my按鍵定義.KEYBOARD_LEFT_SHIFT
            ElseIf n2 < 0 Or n2 = 1 Then
                name = "RShiftKey"
                code = Module1.my按鍵定義.KEYBOARD_RIGHT_SHIFT
            End If

        ElseIf e.KeyCode = Keys.Menu Then

            n1 = Module1.GetAsyncKeyState(Keys.LMenu)
            n2 = Module1.GetAsyncKeyState(Keys.RMenu)

            If n1 < 0 Or n1 = 1 Then
                name = "LAlt"
                code = Module1.my按鍵定義.KEYBOARD_LEFT_ALT
            ElseIf n2 < 0 Or n2 = 1 Then
                name = "RAlt"
                code = Module1.my按鍵定義.KEYBOARD_RIGHT_ALT
            End If

        ElseIf e.KeyCode = Keys.ControlKey Then

            n1 = Module1.GetAsyncKeyState(Keys.LControlKey)
            n2 = Module1.GetAsyncKeyState(Keys.RControlKey)

            If n1 < 0 Or n1 = 1 Then
                name = "LControlKey"
                code = Module1.my按鍵定義.KEYBOARD_LEFT_CONTROL
            ElseIf n2 < 0 Or n2 = 1 Then
                name = "RControlKey"
                code = Module1.my按鍵定義.KEYBOARD_RIGHT_CONTROL
            End If

        Else
            ' Any other key uses its Keys name, and its code comes from 轉換key.
            name = e.KeyCode.ToString
            code = Module1.轉換key(e.KeyCode)
        End If

    End Sub

    ''' <summary>
    ''' Records a mouse button as the step's key in column 2. Other buttons clear the text, but in
    ''' column 2 the step is still stored with an empty key name.
    ''' </summary>
    Private Sub txt輸入框_MouseDown(sender As Object, e As MouseEventArgs) Handles txt輸入框.MouseDown
        '由流程結構推論 此時才寫入巨集陣列內容
        Dim str As String = txt輸入框.Tag
        Dim i As Integer = Val(str.Substring(0, str.IndexOf(",")))
        Dim x As Integer = Val(str.Substring(str.IndexOf(",") + 1))
        Dim 巨集1 As Module1.my巨集
        Dim 巨集2 As Module1.my巨集
        Dim 新的步驟 As Integer = 1

        Dim 按鍵 As String = ""
        If e.Button = MouseButtons.Right Then
            按鍵 = "MOUSE_RIGHT"
        ElseIf e.Button = MouseButtons.Left Then
            按鍵 = "MOUSE_LEFT"
        ElseIf e.Button = MouseButtons.Middle Then
            按鍵 = "MOUSE_MIDDLE"
        Else
            '01/17新增左側功能鍵事件 只限 credit number 及巨集 其他直接消除
            txt輸入框.Text = ""
        End If

        ' Setting 是否滑鼠事件 makes the MouseLeave that comes next skip its commit once.
        If x = 2 Then
            排序flag = 1
            是否滑鼠事件 = True
            If 目前正在編輯位置 = Module1.my位置.Button1 Then
                巨集1 = profileButton1內容(i)

                ' The button code comes from 轉換滑鼠鍵, and numbering and defaults follow the same
                ' rules as in KeyDown.
                Call 更新某一步驟(巨集1, x, txt輸入框.Text, 按鍵.ToString, Module1.轉換滑鼠鍵(e.Button))
                If 巨集1.步驟 = "" Then
                    For ii = 0 To 9
                        For iii = 0 To 9
                            巨集2 = Module1.profileButton1內容(iii)
                            If Val(巨集2.步驟) = 新的步驟 Then
                                新的步驟 += 1
                            End If
                        Next
                    Next
                    巨集1.步驟 = 新的步驟
                End If
                If 巨集1.duration = "" And 巨集1.repeat = "" And 巨集1.delay = "" Then
                    巨集1.duration = 1
                    巨集1.repeat = 1
                    巨集1.delay = 0
                End If
                profileButton1內容(i) = 巨集1
                Call 繪製巨集內容(profileButton1內容, 0)

            ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                巨集1 = profileButton2內容(i)

                Call 更新某一步驟(巨集1, x, txt輸入框.Text, 按鍵.ToString, Module1.轉換滑鼠鍵(e.Button))
                If 巨集1.步驟 = "" Then
                    For ii = 0 To 9
                        For iii = 0 To 9
                            巨集2 = Module1.profileButton2內容(iii)
                            If Val(巨集2.步驟) = 新的步驟 Then
                                新的步驟 += 1
                            End If
                        Next
                    Next
                    巨集1.步驟 = 新的步驟
                End If
                If 巨集1.duration = "" And 巨集1.repeat = "" And 巨集1.delay = "" Then
                    巨集1.duration = 1
                    巨集1.repeat = 1
                    巨集1.delay = 0
                End If
                profileButton2內容(i) = 巨集1
                Call 繪製巨集內容(profileButton2內容, 0)
            ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                巨集1 = profileButton3內容(i)

                Call 更新某一步驟(巨集1, x, txt輸入框.Text, 按鍵.ToString, Module1.轉換滑鼠鍵(e.Button))
                If 巨集1.步驟 = "" Then
                    For ii = 0 To 9
                        For iii = 0 To 9
                            巨集2 = Module1.profileButton3內容(iii)
                            If Val(巨集2.步驟) = 新的步驟 Then
                                新的步驟 += 1
                            End If
                        Next
                    Next
                    巨集1.步驟 = 新的步驟
                End If
                If 巨集1.duration = "" And 巨集1.repeat = "" And 巨集1.delay = "" Then
                    巨集1.duration = 1
                    巨集1.repeat = 1
                    巨集1.delay = 0
                End If
                profileButton3內容(i) = 巨集1
                Call 繪製巨集內容(profileButton3內容, 0)
            End If

            txt輸入框.Text = ""
            txt輸入框.Visible = False

            TextBox1.Focus()


        End If
    End Sub
    ''' <summary>
    ''' A pointer leaving the box acts like Enter for text columns: it stores the text, then sorts
    ''' and redraws. In the key column it closes the box without storing anything.
    ''' </summary>
    Private Sub txt輸入框_MouseLeave(sender As Object, e As EventArgs) Handles txt輸入框.MouseLeave
        '另修改為滑鼠動作事件若執行過 此函式不執行
        Dim 巨集1 As Module1.my巨集

        ' Only clears the flag set by MouseDown, because that handler has already stored the step
        ' and hidden the box.
        If 是否滑鼠事件 Then
            是否滑鼠事件 = False

        Else
            ' Nothing to commit once Enter or a click has already hidden the box.
            If txt輸入框.Visible = False Then Exit Sub
            Dim str As String = txt輸入框.Tag
            Dim i As Integer = Val(str.Substring(0, str.IndexOf(",")))
            Dim x As Integer = Val(str.Substring(str.IndexOf(",") + 1))

            ' The key column records keys only through key or mouse events, so leaving just
            ' discards the box.
            If x = 2 Then

                txt輸入框.Text = ""
                txt輸入框.Visible = False
                TextBox1.Focus()
            Else
                If 目前正在編輯位置 = Module1.my位置.Button1 Then
                    巨集1 = profileButton1內容(i)
                    Call 更新某一步驟(巨集1, x, txt輸入框.Text, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                    profileButton1內容(i) = 巨集1
                    Call 繪製巨集內容(profileButton1內容, 0)
                ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                    巨集1 = profileButton2內容(i)
                    Call 更新某一步驟(巨集1, x, txt輸入框.Text, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                    profileButton2內容(i) = 巨集1
                    Call 繪製巨集內容(profileButton2內容, 0)
                ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                    巨集1 = profileButton3內容(i)
                    Call 更新某一步驟(巨集1, x, txt輸入框.Text, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                    profileButton3內容(i) = 巨集1
                    Call 繪製巨集內容(profileButton3內容, 0)
                End If

                txt輸入框.Text = ""

                txt輸入框.Visible = False
                TextBox1.Focus()

                If 目前正在編輯位置 = Module1.my位置.Button1 Then
                    排序巨集(profileButton1內容)
                    Call 繪製巨集內容(profileButton1內容, 0)
                ElseIf 目前正在編輯位置 = Module1.my位置.Button2 Then
                    排序巨集(profileButton2內容)
                    Call 繪製巨集內容(profileButton2內容, 0)
                ElseIf 目前正在編輯位置 = Module1.my位置.Button3 Then
                    排序巨集(profileButton3內容)
                    Call 繪製巨集內容(profileButton3內容, 0)
                End If
            End If
        End If
    End Sub


End Class
