' Handles the profile list panel, dragging of the borderless window, and recording of key and
' mouse input into the macro slots of the button being edited. Scrolling and clicks change
' 卷軸.value and 目前選中的profile位置, then load the chosen profile file and redraw. Recording runs
' between two clicks on btn巨集錄製: press handlers stamp press times and patch the gap of the
' previous entry, and release handlers write a new entry at slot 錄製項目 and save the profile file.
' Entries must come in press-then-release order, because presses write into slot 錄製項目 - 1, which
' only a release fills.
Imports System.Drawing.Drawing2D
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    '視窗相關

    'profile列表

    'user按下

    '錄製中

#Region "profile列表"
    ''' <summary>
    ''' Under Mono the wheel goes to the focused control, or to none, and not to the control under
    ''' the pointer as under Windows: a wheel over the list is handed to its handler here, unless a
    ''' dialog is open.
    ''' </summary>
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' 0x20A is WM_MOUSEWHEEL. Returning False passes every other message, and any wheel
        ' outside the list, on to normal dispatch.
        If m.Msg <> &H20A OrElse Not Enabled OrElse Not PanelProfileList.RectangleToScreen(PanelProfileList.ClientRectangle).Contains(Cursor.Position) Then Return False
        ' The wheel delta is the signed high word of the low 32 bits of WParam, so bytes 2 and 3
        ' of the little-endian value are read as an Int16. For example, 0x00780000 gives 120 and
        ' 0xFF880000 gives -120. Returning True keeps the focused control from also scrolling.
        PanelProfileList_MouseWheel(PanelProfileList, New MouseEventArgs(MouseButtons.None, 0, 0, 0, BitConverter.ToInt16(BitConverter.GetBytes(m.WParam.ToInt64()), 2)))
        Return True
    End Function

    ''' <summary>
    ''' Moves the list by one row per wheel notch, whatever its size, and keeps 卷軸.value between 1
    ''' and 卷軸.Max - 6. For example, with Max 10 the value stays in 1..4.
    ''' </summary>
    Private Sub PanelProfileList_MouseWheel(sender As Object, e As MouseEventArgs) Handles PanelProfileList.MouseWheel
        If e.Delta > 0 Then
            卷軸.value -= 1
            If 卷軸.value < 1 Then 卷軸.value = 1
        ElseIf e.Delta < 0 Then
            'Check若profile數量小於等於6個則不必捲動
            If AL頁籤列表.Count > 6 Then
                卷軸.value += 1
                ' The lower clamp keeps the last six rows filling the view, so scrolling down
                ' never shows blank rows.
                If 卷軸.value > 卷軸.Max - 6 Then 卷軸.value = 卷軸.Max - 6
            End If
        End If
        ' The scroll value always changes, but the redraw is throttled to once per 100 ms. A
        ' skipped redraw leaves the old picture until the next wheel event after the gap or
        ' another redraw.
        Dim 現在時間 As DateTime = Now
        Dim timedifference As System.TimeSpan = 現在時間.Subtract(滑鼠所在項目上次繪製時間)
        'Check這次繪製與上次繪製間隔是否大於100ms
        If timedifference.TotalMilliseconds < 100 Then
            Exit Sub
        Else
            滑鼠所在項目上次繪製時間 = Now
        End If
        繪製profile列表()
    End Sub

    ''' <summary>
    ''' A release ends any scrollbar drag or row press, then chooses what the click meant: the add
    ''' band, a list row, or nothing when X is 200 or more.
    ''' </summary>
    Private Sub PanelProfileList_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelProfileList.MouseUp
        是否點選卷軸 = False
        目前按下的profile位置 = -1
        選定巨集項目 = 20
        Dim 目前滑鼠所在item As Integer

        ' The row index adds the scroll offset. With value 1, a click in the first row gives index
        ' 0; with value 3, the same spot gives index 2.
        If e.X < 200 Then
            '滑鼠在第一行
            目前滑鼠所在item = e.Y \ 每行高度 + 卷軸.value - 1
            '滑鼠位於新增按鈕，則開啟新增profile視窗
            If e.Y >= 525 And e.Y <= 588 Then
                Dim FrmAddProfile As New FrmAddProfile
                Dim pfNumber As Integer = 0
                pfNumber = AL頁籤列表.Count
                FrmAddProfile.ShowDialog()
                讀取profile列表()
                ' The dialog adds nothing when it is cancelled, so an unchanged count means no new
                ' profile. The new profile is taken to be the last item of the reloaded list.
                If pfNumber = AL頁籤列表.Count Then
                    'show後取消
                Else
                    '新增成功，變更參考號碼等資訊，並且請profile列表顯示新增項目(位於最下面)
                    目前滑鼠所在item = AL頁籤列表.Count - 1
                    目前選中的profile位置 = 目前滑鼠所在item
                    錄製已達上限 = 0
                    'Check一下，若添加後顯示高度有需要變更，則變更
                    If AL頁籤列表.Count > 7 Then 卷軸.value = AL頁籤列表.Count - 6
                    繪製profile列表()
                    ' 讀出檔案 fills the macro names and button contents from this file. The button
                    ' labels and the editor below read those values, so it has to run first.
                    Dim 讀入檔案 As String = Application.StartupPath + "\userProfile\" + AL頁籤列表(AL頁籤列表.Count - 1) + ".profile"
                    讀出檔案(讀入檔案, 0)
                    txtProfile名稱.Text = AL頁籤列表(AL頁籤列表.Count - 1)
                    btn巨集1.Text = "  Left      / " & profile巨集名稱(my按鈕.按鈕1)
                    btn巨集2.Text = "  Right   / " & profile巨集名稱(my按鈕.按鈕2)
                    btn巨集3.Text = "  Middle/ " & profile巨集名稱(my按鈕.按鈕3)
                    If 目前正在編輯位置 = my位置.Button1 Then
                        繪製巨集內容(profileButton1內容, 0)
                    ElseIf 目前正在編輯位置 = my位置.Button2 Then
                        繪製巨集內容(profileButton2內容, 0)
                    ElseIf 目前正在編輯位置 = my位置.Button3 Then
                        繪製巨集內容(profileButton3內容, 0)
                    ElseIf 目前正在編輯位置 = my位置.LED Then
                        更新調色盤頁面()
                    End If

                    ' Tag = 1 marks the macro button currently selected. The name is everything
                    ' after the first "/" of its label, leading space included.
                    If btn巨集1.Tag = 1 Then
                        txt巨集名稱.Text = btn巨集1.Text.Substring(btn巨集1.Text.IndexOf("/") + 1)
                    ElseIf btn巨集2.Tag = 1 Then
                        txt巨集名稱.Text = btn巨集2.Text.Substring(btn巨集2.Text.IndexOf("/") + 1)
                    Else
                        txt巨集名稱.Text = btn巨集3.Text.Substring(btn巨集3.Text.IndexOf("/") + 1)
                    End If
                    ' When neither the left nor the right button is tagged, the middle button area
                    ' is drawn.
                    If btn巨集1.Tag = 1 Then
                        繪製按鈕區域(按鈕種類.滑鼠左鍵, 2, True)
                    ElseIf btn巨集2.Tag = 1 Then
                        繪製按鈕區域(按鈕種類.滑鼠右鍵, 2, True)
                    Else
                        繪製按鈕區域(按鈕種類.滑鼠中鍵, 2, True)
                    End If
                End If
            ElseIf 目前滑鼠所在item < AL頁籤列表.Count Then
                '滑鼠位於列表區
                錄製已達上限 = 0
                '將目前所選item設定為滑鼠所在item位置
                目前選中的profile位置 = 目前滑鼠所在item
                '繪製profile列表
                繪製profile列表()
                ' Same loading sequence as after adding, but for the clicked row. Rows past the
                ' end of the list were already filtered out by the index check.
                Dim profileName As String = Application.StartupPath + "\userProfile\" + AL頁籤列表(目前選中的profile位置) + ".profile"
                讀出檔案(profileName, 0)
                txtProfile名稱.Text = AL頁籤列表(目前選中的profile位置)
                btn巨集1.Text = "  Left      / " & profile巨集名稱(my按鈕.按鈕1)
                btn巨集2.Text = "  Right   / " & profile巨集名稱(my按鈕.按鈕2)
                btn巨集3.Text = "  Middle/ " & profile巨集名稱(my按鈕.按鈕3)
                If 目前正在編輯位置 = my位置.Button1 Then
                    繪製巨集內容(profileButton1內容, 0)
                ElseIf 目前正在編輯位置 = my位置.Button2 Then
                    繪製巨集內容(profileButton2內容, 0)
                ElseIf 目前正在編輯位置 = my位置.Button3 Then
                    繪製巨集內容(profileButton3內容, 0)
                ElseIf 目前正在編輯位置 = my位置.LED Then
                    更新調色盤頁面()
                End If

                ' Unlike the add path, the middle button needs its own Tag = 1 here. With no
                ' tagged button the name box keeps its old text, while the area is still drawn for
                ' the middle button.
                If btn巨集1.Tag = 1 Then
                    txt巨集名稱.Text = btn巨集1.Text.Substring(btn巨集1.Text.IndexOf("/") + 1)
                ElseIf btn巨集2.Tag = 1 Then
                    txt巨集名稱.Text = btn巨集2.Text.Substring(btn巨集2.Text.IndexOf("/") + 1)
                ElseIf btn巨集3.Tag = 1 Then
                    txt巨集名稱.Text = btn巨集3.Text.Substring(btn巨集3.Text.IndexOf("/") + 1)
                End If
                If btn巨集1.Tag = 1 Then
                    繪製按鈕區域(按鈕種類.滑鼠左鍵, 2, True)
                ElseIf btn巨集2.Tag = 1 Then
                    繪製按鈕區域(按鈕種類.滑鼠右鍵, 2, True)
                Else
                    繪製按鈕區域(按鈕種類.滑鼠中鍵, 2, True)
                End If
                ' Only the Default profile repaints the colour picker bitmap with a fixed
                ' background and the product image before showing it.
                If txtProfile名稱.Text = "Default" Then
                    'Check是否選到最上面的default
                    Dim 背景顏色 As New Color
                    背景顏色 = Color.FromArgb(104, 220, 255)
                    G挑選顏色.Clear(背景顏色)
                    G挑選顏色.DrawImage(img_liberator_light_color, 0, 0, 380, 495)
                    Pic光線產品照片.Image = BMP挑選顏色
                End If
            End If
        Else
            'X不在列表區域
        End If
    End Sub

    ''' <summary>
    ''' Tells whether a Y coordinate falls on the scrollbar thumb. With seven or fewer rows there is
    ''' no thumb.
    ''' </summary>
    Private Function 計算卷軸位置(Y座標 As Integer) As Boolean
        If 卷軸.Max <= 7 Then Return False
        ' The thumb offset is in pixels: each scroll step is 383 / (count - 7) pixels, and the
        ' Double result is rounded into an Integer. For example, 10 profiles with value 3 give 2 *
        ' 127.67 = 255.33, so 255.
        Dim pos As Integer = (卷軸.value - 1) * (383 / (AL頁籤列表.Count - 7))

        ' The thumb spans 卷軸.長度 pixels down from its offset.
        If (Y座標 >= pos) And (Y座標 < pos + 卷軸.長度) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns a drag into whole scroll steps of 505 \ 卷軸.Max pixels each. It returns False on every
    ''' path, so callers cannot learn from the result whether it moved.
    ''' </summary>
    Private Function 卷軸移動(Y座標 As Integer) As Boolean
        Dim 移動單位 As Integer = 505 \ 卷軸.Max

        ' Movements smaller than one step change nothing and leave the anchor where it is, so slow
        ' drags build up until they pass a full step.
        If Math.Abs(上次卷軸點選座標 - Y座標) < 移動單位 Then Return False
        ' Example with Max 10: a step is 50 px, and a drag from 100 to 230 is 130 px, which moves
        ' the value by 2. The anchor becomes 230, so the leftover 30 px is dropped.
        If 上次卷軸點選座標 < Y座標 Then
            '移動卷軸到$上次卷軸點選座標 + 長度
            移動單位 = Math.Abs(上次卷軸點選座標 - Y座標) \ 移動單位
            卷軸.value += 移動單位
            ' Same clamps as the wheel handler: 1 up to Max - 6.
            If 卷軸.value > 卷軸.Max - 6 Then 卷軸.value = 卷軸.Max - 6
            上次卷軸點選座標 = Y座標
        Else
            '移動卷軸到$上次卷軸點選座標 - 長度
            移動單位 = Math.Abs(上次卷軸點選座標 - Y座標) \ 移動單位
            卷軸.value -= 移動單位
            If 卷軸.value < 1 Then 卷軸.value = 1
            上次卷軸點選座標 = Y座標
        End If
        Return False
    End Function

    ''' <summary>
    ''' Unlike the add band in the list, this path keeps the current selection and scroll position,
    ''' and only reloads and redraws the list and the button labels.
    ''' </summary>
    Private Sub btnAddprofile_Click(sender As Object, e As EventArgs) Handles btnAddprofile.Click
        Dim FrmAddProfile As New FrmAddProfile
        ' ShowDialog returns once the form has closed, so the list below is reloaded with what was
        ' added.
        FrmAddProfile.ShowDialog()
        讀取profile列表()
        '載入profile列表
        繪製profile列表()
        btn巨集1.Text = "  Left      / " & profile巨集名稱(my按鈕.按鈕1)
        btn巨集2.Text = "  Right    / " & profile巨集名稱(my按鈕.按鈕2)
        btn巨集3.Text = "  Middle/ " & profile巨集名稱(my按鈕.按鈕3)
        '設定profile編輯主畫面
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
#End Region

#Region "視窗相關"
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Keeps the cursor's offset inside the form, so the grabbed point stays under the cursor while
    ''' dragging.
    ''' </summary>
    Private Sub Panel1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        關閉下拉式選單()
        開始移動視窗 = True
        上次座標 = Cursor.Position  '記錄滑鼠的位置
        視窗起點 = New Point(上次座標.X - Me.Left, 上次座標.Y - Me.Top) '表單起始點
    End Sub

    Private Sub Panel1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        If 開始移動視窗 = False Then Exit Sub
        Dim 目前座標 As Point = Cursor.Position
        ' Example: with the form at (100,100) and a grab at screen (150,110), the offset is
        ' (50,10). A cursor at (300,200) then places the form at (250,190).
        Me.Location = New Point(目前座標.X - 視窗起點.X, 目前座標.Y - 視窗起點.Y)
    End Sub

    Private Sub Panel1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp
        開始移動視窗 = False
    End Sub
#End Region

#Region "輸入錄製"
    ''' <summary>
    ''' While recording (開始錄製 = 1), every hover, press and release image change on the Previous and
    ''' Clear buttons is skipped, so they keep their look.
    ''' </summary>
    Private Sub btn按鍵Previous_MouseDown(sender As Object, e As MouseEventArgs) Handles btn按鍵Previous.MouseDown
        '錄製中不可用開始錄製
        關閉下拉式選單()
        If 開始錄製 = 1 Then
            Exit Sub
        Else
            btn按鍵Previous.Image = imgBtn按下
        End If
    End Sub

    Private Sub btn按鍵Previous_MouseEnter(sender As Object, e As EventArgs) Handles btn按鍵Previous.MouseEnter
        '錄製中不可用開始錄製
        If 開始錄製 = 1 Then
            Exit Sub
        Else
            btn按鍵Previous.Image = imgBtn經過
            btn按鍵Previous.ForeColor = Color.White
        End If
    End Sub

    Private Sub btn按鍵Previous_MouseLeave(sender As Object, e As EventArgs) Handles btn按鍵Previous.MouseLeave
        '錄製中不可用開始錄製
        If 開始錄製 = 1 Then
            Exit Sub
        Else
            btn按鍵Previous.Image = imgBtn禁用
            btn按鍵Previous.ForeColor = Color.FromArgb(203, 204, 206)
        End If
    End Sub

    Private Sub btn按鍵Previous_MouseUp(sender As Object, e As MouseEventArgs) Handles btn按鍵Previous.MouseUp
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Previous.Image = imgBtn禁用
    End Sub

    Private Sub btn按鍵Clear_MouseDown(sender As Object, e As MouseEventArgs) Handles btn按鍵Clear.MouseDown
        關閉下拉式選單()
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Clear.Image = imgBtn按下
    End Sub

    Private Sub btn按鍵Clear_MouseEnter(sender As Object, e As EventArgs) Handles btn按鍵Clear.MouseEnter
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Clear.Image = imgBtn經過
    End Sub

    ''' <summary>
    ''' Leave and release share this handler, so both return the normal image.
    ''' </summary>
    Private Sub btn按鍵Clear_MouseLeave(sender As Object, e As EventArgs) Handles btn按鍵Clear.MouseLeave, btn按鍵Clear.MouseUp
        If 開始錄製 = 1 Then
            Exit Sub
        End If
        btn按鍵Clear.Image = imgBtn普通
    End Sub

    ''' <summary>
    ''' Starts recording from slot 0, or stops it as the stop paths of InputDetect_KeyUp and
    ''' InputDetect_MouseUp do. MouseUp then calls btnlock. Default, no profile and a reached limit
    ''' (until another profile is chosen) start nothing.
    ''' </summary>
    Private Sub btn巨集錄製_Click(sender As Object, e As EventArgs) Handles btn巨集錄製.Click
        If (String.Compare(txtProfile名稱.Text, "Default") = 0) Or txtProfile名稱.Text Is "" Then
            Exit Sub
        End If
        上次按下時間1事件 = False
        按下次數1 = 0
        上次按下時間2事件 = False
        按下次數2 = 0
        上次按下時間3事件 = False
        按下次數3 = 0
        上次跳開時間事件 = False
        錄製項目 = 0
        錄製步驟 = 0
        ' The counters above are reset on both start and stop. Each session therefore writes from
        ' slot 0, and its first press patches no earlier entry, because the release flag is False.
        If 開始錄製 = 0 Then
            ' The limit is checked only when starting, so stopping still works after the limit is
            ' reached.
            If 錄製已達上限 = 1 Then Exit Sub
            開始錄製 = 1
            ' InputDetect has to be visible and focused to receive the KeyDown/KeyUp and mouse
            ' events that make up the recording.
            InputDetect.Visible = True
            InputDetect.Focus()
            Timer3.Enabled = True
        Else
            ' Moving focus to TextBox1 stops further keys from reaching InputDetect.
            InputDetect.Visible = False
            TextBox1.Focus()
            開始錄製 = 0
            Timer3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' While recording, the record area keeps the keyboard focus, so every key reaches it.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If 開始錄製 = 1 And InputDetect.Focused = False Then
            InputDetect.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Records one key release as a macro entry. The hold time is measured from the matching press
    ''' stamp in e1, e2 or e3.
    ''' </summary>
    Private Sub InputDetect_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles InputDetect.KeyUp
        Dim new巨集 As my巨集
        Dim Str鍵位 As String = ""
        Dim 鍵位代號 As my按鍵定義
        Dim 反應時間 As TimeSpan

        ' The error form is created on every release, even though only the too-short path shows
        ' it.
        Dim PopErrorForm As New PopError

        上次跳開時間 = Now
        上次跳開時間事件 = True

        'Check是否三個都放開
        If e1.KeyCode = e.KeyCode Then
            上次按下時間1事件 = False
            反應時間 = Now.Subtract(上次按下時間1)
        ElseIf e2.KeyCode = e.KeyCode Then
            上次按下時間2事件 = False
            反應時間 = Now.Subtract(上次按下時間2)
        ElseIf e3.KeyCode = e.KeyCode Then
            上次按下時間3事件 = False
            反應時間 = Now.Subtract(上次按下時間3)
        End If
        'Check若間隔小於20ms就不予錄製
        If 反應時間.TotalMilliseconds < 20 Then
            ' The shared Msg is set just before the modal dialog and cleared once it returns.
            Msg = "The input interval was too short."
            PopErrorForm.ShowDialog()
            Msg = ""
            上次按下時間1事件 = False
            按下次數1 = 0
            上次按下時間2事件 = False
            按下次數2 = 0
            上次按下時間3事件 = False
            按下次數3 = 0
            '離開就把錄製輸入設定不可見
            InputDetect.Visible = False
            'Label指定焦點到TextBox1
            TextBox1.Focus()
            錄製項目 = 0
            錄製步驟 = 0
            開始錄製 = 0
            ' Aborting stops like a normal stop, but does not set 錄製已達上限, so recording can be
            ' restarted right away.
            btn巨集錄製.Image = imgBtn錄製普通
            Timer3.Enabled = False
            btnlock()
            Exit Sub
        End If

        '寫入偵測到的輸入


        If 目前正在編輯位置 = my位置.Button1 Then
            ' Fields written: 1 the 1-based step number, 2 the key text and code from 取得按鍵, 3 the
            ' hold time in ms, 4 the value "1", and 5 a "0" gap. The next press overwrites field
            ' 5.
            new巨集 = profileButton1內容(錄製項目)

            取得按鍵(e, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 1, CStr(錄製步驟 + 1), "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 2, InputDetect.Text, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 3, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 4, "1", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 5, "0", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            profileButton1內容(錄製項目) = new巨集
            錄製項目 += 1
            錄製步驟 += 1
            ' A key pressed while another was held sets e2Flag or e3Flag. Taking the step back
            ' means the next entry gets the same step number. For example, hold A, tap B, release
            ' A: both entries are step 1.
            If e2Flag = True Then
                錄製步驟 -= 1
                e2Flag = False
            ElseIf e3Flag = True Then
                錄製步驟 -= 1
                e3Flag = False
            End If
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            ' Same entry layout and step handling as for Button1, written into the Button2
            ' contents.
            new巨集 = profileButton2內容(錄製項目)
            取得按鍵(e, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 1, CStr(錄製步驟 + 1), "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 2, InputDetect.Text, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 3, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 4, "1", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 5, "0", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            profileButton2內容(錄製項目) = new巨集
            錄製項目 += 1
            錄製步驟 += 1
            If e2Flag = True Then
                錄製步驟 -= 1
                e2Flag = False
            ElseIf e3Flag = True Then
                錄製步驟 -= 1
                e3Flag = False
            End If
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            ' Same entry layout and step handling as for Button1, written into the Button3
            ' contents.
            new巨集 = profileButton3內容(錄製項目)
            取得按鍵(e, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 1, CStr(錄製步驟 + 1), "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 2, InputDetect.Text, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 3, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 4, "1", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 5, "0", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            profileButton3內容(錄製項目) = new巨集
            錄製項目 += 1
            錄製步驟 += 1
            If e2Flag = True Then
                錄製步驟 -= 1
                e2Flag = False
            ElseIf e3Flag = True Then
                錄製步驟 -= 1
                e3Flag = False
            End If
        End If
        '再輸入單顆按鍵來
        InputDetect.Visible = True
        ' 錄製項目 is the slot index, so after ten entries (slots 0 to 9) recording stops and 錄製已達上限
        ' blocks further recording until another profile is picked.
        If 錄製項目 > 9 Then
            上次按下時間1事件 = False
            按下次數1 = 0
            上次按下時間2事件 = False
            按下次數2 = 0
            上次按下時間3事件 = False
            按下次數3 = 0
            '離開就把錄製輸入設定不可見
            InputDetect.Visible = False
            'Label指定焦點到TextBox1
            TextBox1.Focus()
            錄製項目 = 0
            錄製步驟 = 0
            開始錄製 = 0
            btn巨集錄製.Image = imgBtn錄製普通
            錄製已達上限 = 1
            btnlock()
        End If

        ' A key whose tracking flag is cleared gets its repeat counter reset, so its next press
        ' stamps a fresh press time.
        If 上次按下時間1事件 = False Then 按下次數1 = 0
        If 上次按下時間2事件 = False Then 按下次數2 = 0
        If 上次按下時間3事件 = False Then 按下次數3 = 0
        '更新原始profile檔到使用者資料夾
        Dim 檔案路徑 As String = Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile"
        寫入檔案(檔案路徑)
    End Sub

    ''' <summary>
    ''' Tracks up to three keys held at once in e1..e3. It stamps each key's first press time and
    ''' writes the gap since the last release into the previous entry.
    ''' </summary>
    Private Sub InputDetect_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles InputDetect.KeyDown
        Dim new巨集 As my巨集

        ' With nothing held, the key goes to e1. e2 and e3 are seeded with it too, so the key
        ' comparisons below work on real events.
        If 上次按下時間1事件 = False And 上次按下時間2事件 = False And 上次按下時間3事件 = False Then
            e1 = e
            e2 = e
            e3 = e
            上次按下時間1事件 = True
        ElseIf 上次按下時間2事件 = False And 上次按下時間3事件 = False And Not (e1.KeyCode = e.KeyCode) Then
            e2 = e
            e3 = e
            上次按下時間2事件 = True
            e2Flag = True
        ElseIf 上次按下時間3事件 = False And Not (e2.KeyCode = e.KeyCode) Then
            e3 = e
            上次按下時間3事件 = True
            e3Flag = True
        End If
        If 上次按下時間1事件 = True Then
            ' Auto-repeat sends KeyDown again while a key is held. Only the first KeyDown (按下次數 = 1)
            ' stamps the press time, so the hold time runs from the real press.
            按下次數1 += 1
            If 按下次數1 = 1 Then 上次按下時間1 = Now
        End If
        If 上次按下時間2事件 = True Then
            按下次數2 += 1
            If 按下次數2 = 1 Then 上次按下時間2 = Now
        End If
        If 上次按下時間3事件 = True Then
            按下次數3 += 1
            If 按下次數3 = 1 Then 上次按下時間3 = Now
        End If
        Dim 反應時間 As TimeSpan
        ' Only the first press after a release gets here. It writes the gap since that release
        ' into field 5 of the previous entry (錄製項目 - 1), replacing the "0" placeholder.
        If 上次跳開時間事件 Then
            反應時間 = Now.Subtract(上次跳開時間)
            ' Index 錄製項目 - 1 is the entry written by the latest release. The release flag is only
            ' True after such a write in this session, so the index is at least 0.
            If 目前正在編輯位置 = my位置.Button1 Then
                new巨集 = profileButton1內容(錄製項目 - 1)
                更新某一步驟(new巨集, 5, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton1內容(錄製項目 - 1) = new巨集
            ElseIf 目前正在編輯位置 = my位置.Button2 Then
                new巨集 = profileButton2內容(錄製項目 - 1)
                更新某一步驟(new巨集, 5, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton2內容(錄製項目 - 1) = new巨集
            ElseIf 目前正在編輯位置 = my位置.Button3 Then
                new巨集 = profileButton3內容(錄製項目 - 1)
                更新某一步驟(new巨集, 5, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton3內容(錄製項目 - 1) = new巨集
            End If
        End If
        上次跳開時間事件 = False
    End Sub

    ''' <summary>
    ''' A mouse press uses the first key's press stamp for its hold time, and patches the previous
    ''' entry's gap just as a key press does.
    ''' </summary>
    Private Sub InputDetect_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles InputDetect.MouseDown
        Dim new巨集 As my巨集
        上次按下時間1 = Now
        Dim 反應時間 As TimeSpan
        If 上次跳開時間事件 Then
            反應時間 = Now.Subtract(上次跳開時間)
            If 目前正在編輯位置 = my位置.Button1 Then
                new巨集 = profileButton1內容(錄製項目 - 1)
                更新某一步驟(new巨集, 5, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton1內容(錄製項目 - 1) = new巨集
            ElseIf 目前正在編輯位置 = my位置.Button2 Then
                new巨集 = profileButton2內容(錄製項目 - 1)
                更新某一步驟(new巨集, 5, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton2內容(錄製項目 - 1) = new巨集
            ElseIf 目前正在編輯位置 = my位置.Button3 Then
                new巨集 = profileButton3內容(錄製項目 - 1)
                更新某一步驟(new巨集, 5, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
                profileButton3內容(錄製項目 - 1) = new巨集
            End If
        End If
        上次跳開時間事件 = False
    End Sub

    ''' <summary>
    ''' Writes a mouse release as an entry in the same five-field layout as a key release. Mouse
    ''' entries never set e2Flag or e3Flag, so each click is its own step.
    ''' </summary>
    Private Sub InputDetect_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles InputDetect.MouseUp
        Dim new巨集 As my巨集
        Dim Str鍵位 As String = ""
        上次跳開時間 = Now
        上次跳開時間事件 = True
        Dim 鍵位代號 As my按鍵定義

        Dim 反應時間 As TimeSpan = Now.Subtract(上次按下時間1)
        ' Only left, right and middle get a key name. Any other button clears InputDetect.Text and
        ' leaves Str鍵位 empty.
        If e.Button = MouseButtons.Right Then
            Str鍵位 = "MOUSE_RIGHT"
        ElseIf e.Button = MouseButtons.Left Then
            Str鍵位 = "MOUSE_LEFT"
        ElseIf e.Button = MouseButtons.Middle Then
            Str鍵位 = "MOUSE_MIDDLE"
        Else
            InputDetect.Text = ""
        End If
        鍵位代號 = 轉換滑鼠鍵(e.Button)
        If 目前正在編輯位置 = my位置.Button1 Then
            new巨集 = profileButton1內容(錄製項目)
            更新某一步驟(new巨集, 1, CStr(錄製步驟 + 1), "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 2, InputDetect.Text, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 3, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 4, "1", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 5, "0", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            profileButton1內容(錄製項目) = new巨集
            錄製項目 += 1
            錄製步驟 += 1
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            new巨集 = profileButton2內容(錄製項目)
            更新某一步驟(new巨集, 1, CStr(錄製步驟 + 1), "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 2, InputDetect.Text, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 3, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 4, "1", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 5, "0", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            profileButton2內容(錄製項目) = new巨集
            錄製項目 += 1
            錄製步驟 += 1
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            new巨集 = profileButton3內容(錄製項目)
            更新某一步驟(new巨集, 1, CStr(錄製步驟 + 1), "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 2, InputDetect.Text, Str鍵位, 鍵位代號)
            更新某一步驟(new巨集, 3, 反應時間.TotalMilliseconds.ToString, "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 4, "1", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            更新某一步驟(new巨集, 5, "0", "", my按鍵定義.KEYBOARD_ERROR_ROLLOVER)
            profileButton3內容(錄製項目) = new巨集
            錄製項目 += 1
            錄製步驟 += 1
        End If

        InputDetect.Visible = True

        ' Ten entries (slots 0..9) end the session and set the limit flag, as the key path does.
        ' Here the press counters are left for the next start to reset.
        If 錄製項目 > 9 Then
            '離開就把錄製輸入設定不可見
            InputDetect.Visible = False
            'Label指定焦點到TextBox1
            TextBox1.Focus()
            錄製項目 = 0
            錄製步驟 = 0
            開始錄製 = 0
            btn巨集錄製.Image = imgBtn錄製普通
            錄製已達上限 = 1
            btnlock()
        End If

        '更新原始profile檔到使用者資料夾
        Dim 檔案路徑 As String = Application.StartupPath & "\userProfile\" & txtProfile名稱.Text & ".profile"
        寫入檔案(檔案路徑)
    End Sub

    Private Sub txt巨集名稱_MouseDown(sender As Object, e As MouseEventArgs) Handles txt巨集名稱.MouseDown
        關閉下拉式選單()
        ' On Default, clicking the macro name shows the notice and arms Timer4 at 1.5 s. For other
        ' profiles this handler does nothing beyond closing the drop-down.
        If txtProfile名稱.Text = "Default" Then
            img_pop_up_text.Text = "Default can't modify"
            img_pop_up_text.Visible = True
            img_pop_up.Visible = True
            With Timer4
                .Enabled = True
                .Interval = 1500
            End With
        Else

        End If
    End Sub

#End Region

End Class
