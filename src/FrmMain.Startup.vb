' Startup for the main window. The constructor seeds every state field, and the Load handler runs
' the setup in a fixed order: load skin images, initialize, write the log banner, then show the
' first profile. Initialization finds the serial port to use and opens it through 嘗試連線. It then
' queues a connection-test packet for each of four positions in AL待處理指令, builds the off-screen
' bitmaps and profile list, and selects the button tab with the first macro. Every outgoing packet
' goes through 送出訊息, which writes nothing while the port is missing or closed.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Resets every flag, counter, index and message template before InitializeComponent creates
    ''' the designer controls. None of these assignments touches a control, which is why they can
    ''' run first.
    ''' </summary>
    Public Sub New()
        SP裝置 = Nothing
        COMPort = ""
        開始移動視窗 = False
        是否最小化 = False
        is開始拖動顏色 = False
        is開始拖動亮度 = False
        is開始拖動速度 = False
        是否滑鼠事件 = False
        訊息樣板 = New Byte() {66, 77, 16, 255, 255, 255, 255, 255, 255, 255, 77, 66}
        空的訊息樣板 = New Byte() {66, 77, 16, 0, 0, 0, 0, 0, 0, 0, 77, 66}
        目前執行狀態 = my狀態.初始
        啟動機器切換時的呼吸效果 = False
        每行高度 = 74
        是否點選卷軸 = False
        滑鼠所在項目 = -1
        滑鼠在新增按鈕 = 0
        目前按下的profile位置 = -1
        滑鼠所在巨集項目 = -1
        錄製項目 = 0
        錄製步驟 = 0
        上次按下時間1事件 = False
        按下次數1 = 0
        上次按下時間2事件 = False
        按下次數2 = 0
        上次按下時間3事件 = False
        按下次數3 = 0
        上次按下時間4事件 = False
        按下次數4 = 0
        上次跳開時間事件 = False
        e2Flag = False
        e3Flag = False
        對話方塊標題 = "Liberator Control Center"
        開始錄製 = 0
        錄製已達上限 = 0
        Msg = ""
        機台 = 0
        機台comboboxflag = 0
        排序flag = 0
        裝置數量 = 0
        執行次數 = 0
        profile列表初次flag = 0
        profile列表Y值記錄 = 0
        InitializeComponent()
    End Sub

    'window resize to avoid refresh issues
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Adds extended style &H2000000 (WS_EX_COMPOSITED) to the base parameters. Windows
            ' then paints this window and its children bottom-to-top in one double-buffered pass.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Does nothing unless 是否最小化 is set. The flag is cleared first, so later resizes skip the
    ''' repaint.
    ''' </summary>
    Private Sub FrmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If 是否最小化 Then
            是否最小化 = False
            ' Me.Controls holds only the form's direct children, so controls nested inside a panel
            ' are repainted through their panel, not visited here. Controls that are not a Label,
            ' Button or Panel are skipped.
            For Each obj As Object In Me.Controls
                If TypeOf obj Is Label Then
                    Dim lbl As Label = obj
                    lbl.Refresh()
                ElseIf TypeOf obj Is Button Then
                    Dim btn1 As Button = obj
                    btn1.Refresh()
                ElseIf TypeOf obj Is Panel Then
                    Dim pan As Panel = obj

                    ' Update first flushes any pending invalid region, then Refresh invalidates
                    ' the whole panel and its children and repaints them at once.
                    pan.Update()
                    pan.Refresh()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The order matters: images must be loaded before 初始化 draws with them, and 初始化 must fill
    ''' AL頁籤列表 and the drawing surfaces before 顯示預設profile indexes and paints them.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        讀取圖形檔案()

        初始化()

        寫入紀錄檔("-------------------------------------------------")
        寫入紀錄檔("Start the system")

        顯示預設profile()
        ' Registers this form as an application-wide message filter, so its PreFilterMessage sees
        ' each queued message before it is dispatched to a control.
        Application.AddMessageFilter(Me)
        ' Mono gives a text box its own Undo/Cut/Copy/Paste menu, which ShortcutsEnabled off does not
        ' keep away as under Windows; the right button is a key of the table.
        txt輸入框.ContextMenu = Nothing
    End Sub

    ''' <summary>
    ''' Each image comes from the export folder under the startup path. This method has no Try, so a
    ''' missing or unreadable file throws out of the Load handler. Image.FromFile keeps each file
    ''' open for as long as its Image lives.
    ''' </summary>
    Private Sub 讀取圖形檔案()
        btn_info_nor = Image.FromFile(Application.StartupPath & "/export/btn_info_nor.png")
        btn_info_over = Image.FromFile(Application.StartupPath & "/export/btn_info_over.png")
        btn_info_press = Image.FromFile(Application.StartupPath & "/export/btn_info_press.png")
        btn_mini_nor = Image.FromFile(Application.StartupPath & "/export/btn_mini_nor.png")
        btn_mini_over = Image.FromFile(Application.StartupPath & "/export/btn_mini_over.png")
        btn_mini_press = Image.FromFile(Application.StartupPath & "/export/btn_mini_press.png")
        btn_close_nor = Image.FromFile(Application.StartupPath & "/export/btn_close_nor.png")
        btn_close_over = Image.FromFile(Application.StartupPath & "/export/btn_close_over.png")
        btn_close_press = Image.FromFile(Application.StartupPath & "/export/btn_close_press.png")
        btn_export_nor = Image.FromFile(Application.StartupPath & "/export/btn_export_nor.png")
        btn_export_over = Image.FromFile(Application.StartupPath & "/export/btn_export_over.png")
        btn_export_press = Image.FromFile(Application.StartupPath & "/export/btn_export_press.png")
        btn_edit_nor = Image.FromFile(Application.StartupPath & "/export/btn_edit_nor.png")
        btn_edit_over = Image.FromFile(Application.StartupPath & "/export/btn_edit_over.png")
        btn_edit_press = Image.FromFile(Application.StartupPath & "/export/btn_edit_press.png")
        btn_delete_nor = Image.FromFile(Application.StartupPath & "/export/btn_export_nor .png")
        btn_delete_over = Image.FromFile(Application.StartupPath & "/export/btn_export_over .png")
        btn_delete_press = Image.FromFile(Application.StartupPath & "/export/btn_export_press .png")
        btn_tab_focus = Image.FromFile(Application.StartupPath & "/export/btn_tab_focus.png")
        btn_tab_nor = Image.FromFile(Application.StartupPath & "/export/btn_tab_nor.png")
        btn_tab_over = Image.FromFile(Application.StartupPath & "/export/btn_tab_over.png")
        btn_tab_press = Image.FromFile(Application.StartupPath & "/export/btn_tab_press.png")
        combobox_list_bg = Image.FromFile(Application.StartupPath & "/export/combobox_list_bg.png")
        combobox_list_bg1 = Image.FromFile(Application.StartupPath & "/export/combobox_list_bg1.png")
        combobox_list_bg2 = Image.FromFile(Application.StartupPath & "/export/combobox_list_bg2.png")
        combobox_list_bg3 = Image.FromFile(Application.StartupPath & "/export/combobox_list_bg3.png")
        imgBtn普通 = Image.FromFile(Application.StartupPath & "/export/btn_bg_nor.png")
        imgBtn經過 = Image.FromFile(Application.StartupPath & "/export/btn_bg_over.png")
        imgBtn按下 = Image.FromFile(Application.StartupPath & "/export/btn_bg_press.png")
        imgBtn禁用 = Image.FromFile(Application.StartupPath & "/export/btn_bg_dis.png")

        imgBtn錄製普通 = Image.FromFile(Application.StartupPath & "/export/btn_record_nor.png")
        imgBtn錄製經過 = Image.FromFile(Application.StartupPath & "/export/btn_record_over.png")
        imgBtn錄製按下 = Image.FromFile(Application.StartupPath & "/export/btn_record_press.png")
        imgBtn錄製禁用 = Image.FromFile(Application.StartupPath & "/export/btn_record_dis.png")

        imgBtn錄製停止普通 = Image.FromFile(Application.StartupPath & "/export/btn_stop_nor.png")
        imgBtn錄製停止經過 = Image.FromFile(Application.StartupPath & "/export/btn_stop_over.png")
        imgBtn錄製停止按下 = Image.FromFile(Application.StartupPath & "/export/btn_stop_press.png")

        img巨集按鈕選定 = Image.FromFile(Application.StartupPath & "/export/btn_macro_focus.png")
        img巨集按鈕普通 = Image.FromFile(Application.StartupPath & "/export/btn_macro_nor.png")
        img巨集按鈕經過 = Image.FromFile(Application.StartupPath & "/export/btn_macro_over.png")
        img巨集按鈕按下 = Image.FromFile(Application.StartupPath & "/export/btn_macro_press.png")

        imgAddprofile普通 = Image.FromFile(Application.StartupPath & "/export/btn_addprofile_nor.png")
        imgAddprofile經過 = Image.FromFile(Application.StartupPath & "/export/btn_addprofile_over.png")
        imgAddprofile按下 = Image.FromFile(Application.StartupPath & "/export/btn_addprofile_press.png")

        imgProfile選定 = Image.FromFile(Application.StartupPath & "/export/btn_profile_focus.png")
        imgProfile普通 = Image.FromFile(Application.StartupPath & "/export/btn_profile_nor.png")
        imgProfile經過 = Image.FromFile(Application.StartupPath & "/export/btn_profile_over.png")
        imgProfile按下 = Image.FromFile(Application.StartupPath & "/export/btn_profile_press.png")

        img_liberator_button = Image.FromFile(Application.StartupPath & "/export/img_liberator_button.png")
        img_liberator_button1 = Image.FromFile(Application.StartupPath & "/export/img_liberator_button1.png")
        img_liberator_light = Image.FromFile(Application.StartupPath & "/export/img_liberator_light.png")
        img_liberator_light2 = Image.FromFile(Application.StartupPath & "/export/img_liberator_light2.png")
        img_liberator_light3 = Image.FromFile(Application.StartupPath & "/export/img_liberator_light3.png")
        img_liberator_light_color = Image.FromFile(Application.StartupPath & "/export/img_liberator_light_color.png")
        img_liberator_light_empty = Image.FromFile(Application.StartupPath & "/export/img_liberator_light_empty.png")

        img_btn_lightmode_focus = Image.FromFile(Application.StartupPath & "/export/btn_lightmode_focus.png")
        img_btn_lightmode_nor = Image.FromFile(Application.StartupPath & "/export/btn_lightmode_nor.png")
        img_btn_lightmode_over = Image.FromFile(Application.StartupPath & "/export/btn_lightmode_over.png")
        img_btn_lightmode_press = Image.FromFile(Application.StartupPath & "/export/btn_lightmode_press.png")

        img_ic_monochrome = Image.FromFile(Application.StartupPath & "/export/ic_monochrome.png")
        img_ic_colorfulbreathing = Image.FromFile(Application.StartupPath & "/export/ic_colorfulbreathing.png")
        img_ic_colorfulstreamer = Image.FromFile(Application.StartupPath & "/export/ic_colorfulstreamer.png")

        img_lightAdj = Image.FromFile(Application.StartupPath & "/export/lightAdj.png")
        img_macro_list = Image.FromFile(Application.StartupPath & "/export/macro_list.png")
        img_macro_word = Image.FromFile(Application.StartupPath & "/export/macro_word.png")
        img_macro_bg = Image.FromFile(Application.StartupPath & "/export/macro_bg.png")
        img_macro_bg1 = Image.FromFile(Application.StartupPath & "/export/macro_bg1.jpg")

        img_bg = Image.FromFile(Application.StartupPath & "/export/mbg.png")
        img_color = Image.FromFile(Application.StartupPath & "/export/img_color.png")

        img_macro_focus = Image.FromFile(Application.StartupPath & "/export/macro_list_focus.jpg")
        img_macro_over = Image.FromFile(Application.StartupPath & "/export/macro_list_over.jpg")
        img_macro_even = Image.FromFile(Application.StartupPath & "/export/macro_list_even.jpg")
        img_macro_name_dis = Image.FromFile(Application.StartupPath & "/export/macro_name_dis.png")

        btn_liberator_up_focus = Image.FromFile(Application.StartupPath & "/export/btn_liberator_up_focus.png")
        btn_liberator_up_nor = Image.FromFile(Application.StartupPath & "/export/btn_liberator_up_nor.png")
        btn_liberator_up_over = Image.FromFile(Application.StartupPath & "/export/btn_liberator_up_over.png")
        btn_liberator_up_press = Image.FromFile(Application.StartupPath & "/export/btn_liberator_up_press.png")

        btn_lierator_left_focus = Image.FromFile(Application.StartupPath & "/export/btn_lierator_left_focus.png")
        btn_lierator_left_nor = Image.FromFile(Application.StartupPath & "/export/btn_lierator_left_nor.png")
        btn_lierator_left_over = Image.FromFile(Application.StartupPath & "/export/btn_lierator_left_over.png")
        btn_lierator_left_press = Image.FromFile(Application.StartupPath & "/export/btn_lierator_left_press.png")

        btn_lierator_right_focus = Image.FromFile(Application.StartupPath & "/export/btn_lierator_right_focus.png")
        btn_lierator_right_nor = Image.FromFile(Application.StartupPath & "/export/btn_lierator_right_nor.png")
        btn_lierator_right_over = Image.FromFile(Application.StartupPath & "/export/btn_lierator_right_over.png")
        btn_lierator_right_press = Image.FromFile(Application.StartupPath & "/export/btn_lierator_right_press.png")
        img_ic_delete = Image.FromFile(Application.StartupPath & "/export/ic_delete.png")

        ic_connect = Image.FromFile(Application.StartupPath & "/export/ic_connect.png")
        icon_error = Image.FromFile(Application.StartupPath & "/export/icon_error.png")
        slider_thumb = Image.FromFile(Application.StartupPath & "/export/slider_thumb.png")
        pop_up_apply = Image.FromFile(Application.StartupPath & "/export/pop_up_apply.png")
        slider_thumb_dis = Image.FromFile(Application.StartupPath & "/export/slider_thumb_dis.png")
        btn_fresh_nor = Image.FromFile(Application.StartupPath & "/export/btn_refresh_nor.png")
        btn_fresh_over = Image.FromFile(Application.StartupPath & "/export/btn_refresh_over.png")
        btn_fresh_press = Image.FromFile(Application.StartupPath & "/export/btn_refresh_pre.png")

    End Sub
    ''' <summary>
    ''' Almost everything after the profile check runs inside one Try. The first exception is logged
    ''' and every later step is skipped, which can leave lists, bitmaps or the port unset for the
    ''' rest of the form.
    ''' </summary>
    Private Sub 初始化()
        寫入紀錄檔("initialization starts.................")
        卷軸.value = 1

        Dim deviceID As String = ""
        Dim targetVID_PID As String = "USB\VID_0DB0&PID_4C42"
        ' Asks WMI, through the late-bound COM scripting locator, for every Win32_SerialPort. Each
        ' port's PnP device ID is compared with the target USB identifier.
        Dim objWMIService = CreateObject("WbemScripting.SWbemLocator").ConnectServer()
        Dim objItems = objWMIService.instancesof("win32_serialport")
        For Each objItem In objItems
            deviceID = objItem.pnpdeviceid
            ' The target string is exactly 21 characters long. Only IDs longer than that are cut
            ' to their first 21 characters and compared, and the comparison is case-sensitive. On
            ' each match, com.txt is overwritten with the port's DeviceID (for example "COM5"), so
            ' if several ports match, the last one enumerated wins.
            If deviceID.Length > 21 Then
                deviceID = deviceID.Substring(0, 21)
                If String.Compare(targetVID_PID, deviceID) = 0 Then
                    My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\com.txt", objItem.deviceid, False)
                End If
            End If
        Next


        ' The default profile is created when absent, so later profile loading always has at least
        ' this file to read.
        Dim profile位置 As String = Application.StartupPath & "\userProfile\Default.profile"

        If File.Exists(profile位置) Then
        Else
            寫入預設檔案(profile位置)
        End If

        Try
            滑鼠所在項目上次繪製時間 = Now
            Button上次繪製時間 = Now
            上次按下apply時間 = Now

            ' bmpButtonBG is loaded separately from img_liberator_light_color, even though both
            ' use the same file.
            bmpButtonBG = Image.FromFile(Application.StartupPath & "/export/img_liberator_light_color.png")
            ' Each off-screen Bitmap is paired with a Graphics bound to it. Drawing through G*
            ' therefore goes into memory, at the size of its picture box or panel at this moment.
            bmpButton = New Bitmap(Pic按鈕產品照片.Width, Pic按鈕產品照片.Height)
            Gbutton = Graphics.FromImage(bmpButton)

            bmp調色盤圖片 = Image.FromFile(Application.StartupPath & "/export/pallete.jpg")
            bmp調色盤 = New Bitmap(pic調色盤.Width, pic調色盤.Height)
            G調色盤 = Graphics.FromImage(bmp調色盤)
            寫入紀錄檔("initialization :palette")

            BMP1 = New Bitmap(300, 44)
            G1 = Graphics.FromImage(BMP1)

            BMP2 = New Bitmap(300, 44)
            G2 = Graphics.FromImage(BMP2)

            BMP3 = New Bitmap(300, 44)
            G3 = Graphics.FromImage(BMP3)

            BMP亮度速度 = New Bitmap(300, 120)
            G亮度速度 = Graphics.FromImage(BMP亮度速度)

            BMP挑選顏色 = New Bitmap(Pic光線產品照片.Width, Pic光線產品照片.Height)
            G挑選顏色 = Graphics.FromImage(BMP挑選顏色)
            寫入紀錄檔("initialization :BMP")

            bmp巨集列表 = New Bitmap(PanelProfileList.Width, PanelProfileList.Height)
            G巨集列表 = Graphics.FromImage(bmp巨集列表)
            img左邊面板 = Image.FromFile(Application.StartupPath & "/export/leftpanel.png")

            寫入紀錄檔("initialization :macro list")

            bmp巨集內容 = New Bitmap(pic巨集輸入.Width, pic巨集輸入.Height)
            G巨集內容 = Graphics.FromImage(bmp巨集內容)

            寫入紀錄檔("initialization :content")
            頁籤起始位置 = Panel按鈕.Location

            ' Must exist before 送出連線測試指令 runs below, because that method adds to it without
            ' checking.
            AL待處理指令 = New ArrayList

            '讀取com port
            If File.Exists(Application.StartupPath & "\com.txt") Then
                ' The file is expected to hold a name such as "COM5". Substring(3) drops the first
                ' three characters for the text box, so "COM5" shows as "5". A file shorter than
                ' three characters throws here and ends initialization through the Catch.
                COMPort = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\com.txt")
                txtCom.Text = COMPort.Substring(3)
            Else
                寫入紀錄檔("COM file does not exist")
                ' With no com.txt, the fallback is written as "COM99" and shown as "99". The open
                ' attempt then normally fails and displays the connect prompt.
                My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\com.txt", "COM99", False)
                COMPort = "COM99"
                txtCom.Text = "99"
            End If
            寫入紀錄檔("initialization :COM file")
            '設定好com port 後打開
            Call 嘗試連線()

            寫入紀錄檔("initialization :try connecting")

            ' The loop below reads profile名稱(0) to (3), so it depends on 讀取設備使用的profile名稱 having
            ' filled those four entries.
            txtProfile名稱.Text = ""


            讀取設備使用的profile名稱()
            寫入紀錄檔("initialization :load device used profile name")
            '設定初值
            For i As Integer = 0 To 3
                機器狀態(i).狀態 = my狀態.初始
                機器狀態(i).名稱 = profile名稱(i)
            Next

            ' Queues the test packets only after the port attempt. If the port did not open, the
            ' packets are not written, but they are still added to AL待處理指令.
            Call 送出連線測試指令()
            寫入紀錄檔("initialization :send connection test command")
            ' Created just before 讀取profile列表 fills it. 顯示預設profile later reads entry 0 of this
            ' list.
            AL頁籤列表 = New ArrayList

            讀取profile列表()
            寫入紀錄檔("initialization :load profile list")
            繪製profile列表()
            寫入紀錄檔("initialization :draw profile list")
            目前正在編輯位置 = my位置.Button1
            ' The window starts on the button tab with the first macro button selected. btn巨集1.Tag
            ' = 1 is what later makes 顯示預設profile take its first branch.
            Panel按鈕.Visible = True
            Panel光線.Visible = False
            btn按鈕.Image = btn_tab_focus
            btn按鈕.Tag = 1
            btn光線.Image = btn_tab_nor
            btn巨集1.Tag = 1
            btn巨集1.Image = img巨集按鈕選定
            btn巨集2.Image = img巨集按鈕普通
            btn巨集3.Image = img巨集按鈕普通

            Call 繪製按鈕區域(0, 4, False)
            profileLED內容(4) = 50
            profileLED內容(5) = 50
            選定巨集項目 = 20
            ' Link_status_msg is hidden only when 嘗試連線 opened the port. In that case the first
            ' device label copies Liberator1's text and shows profile 0's name.
            If Not Link_status_msg.Visible Then

                Liberator0_profile.Text = profile名稱(0)
                Liberator0.Text = Liberator1.Text
                Liberator0.Visible = True
                Liberator0_profile.Visible = True


            End If

        Catch ex As Exception
            寫入紀錄檔("initialization : " & ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Works on entry 0 of AL頁籤列表, so the list must be non-empty, and 讀出檔案 must fill profile巨集名稱
    ''' and the button contents before the texts and drawing below read them.
    ''' </summary>
    Private Sub 顯示預設profile()

        '移動photo pic到第一個位置
        Dim profile位置 As String = Application.StartupPath + "\userProfile\" + AL頁籤列表(0) + ".profile"
        ' Draws the selected-row image at the top of the list bitmap, then centers the profile
        ' name inside the 150×35 box at (34,15). NoWrap with EllipsisCharacter cuts a long name to
        ' one line ending in "…".
        Dim fnt As New Font("Segoe UI Semibold", 20, System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)

        G巨集列表.DrawImage(imgProfile選定, 24, 0, 180, 60)


        讀出檔案(profile位置, 0)

        txtProfile名稱.Text = AL頁籤列表(0)

        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        sf.Trimming = StringTrimming.EllipsisCharacter
        sf.Alignment = StringAlignment.Center
        Dim rf1 As New RectangleF(34, 15, 150, 35)
        G巨集列表.DrawString(AL頁籤列表(0), fnt, Brushes.White, rf1, sf)

        Dim profile位置0 As Integer

        ' 初始化 set the scrollbar value to 1, so at startup this gives position 0, the first
        ' profile.
        profile位置0 = 卷軸.value - 1
        目前選中的profile位置 = profile位置0

        btn巨集1.Text = "  Left      / " + profile巨集名稱(0)
        btn巨集2.Text = "  Right   / " + profile巨集名稱(1)
        btn巨集3.Text = "  Middle/ " + profile巨集名稱(2)
        ' Keeps everything after the first "/". For example, "  Left      / Jump" gives " Jump",
        ' with the leading space included.
        txt巨集名稱.Text = btn巨集1.Text.Substring(btn巨集1.Text.IndexOf("/") + 1)

        btn按鈕.ForeColor = Color.White

        Label7.Text = "Color (Logo)"
        ' Replaces the palette image loaded during 初始化 with its disabled version.
        bmp調色盤圖片 = Image.FromFile(Application.StartupPath & "/export/pallete_disable.jpg")


        ' At startup 初始化 has set the position to Button1, so the first button's macro content is
        ' drawn.
        If 目前正在編輯位置 = my位置.Button1 Then
            繪製巨集內容(profileButton1內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button2 Then
            繪製巨集內容(profileButton2內容, 0)
        ElseIf 目前正在編輯位置 = my位置.Button3 Then
            繪製巨集內容(profileButton3內容, 0)
        ElseIf 目前正在編輯位置 = my位置.LED Then
            更新調色盤頁面()
        End If
        ' Tag is compared loosely with 1. Whichever macro button carries the mark decides which
        ' index, 0 to 2, is redrawn as the highlighted one.
        If btn巨集1.Tag = 1 Then

            繪製按鈕區域(0, 2, True)
        ElseIf btn巨集2.Tag = 1 Then

            繪製按鈕區域(1, 2, True)
        Else

            繪製按鈕區域(2, 2, True)
        End If
    End Sub
    ''' <summary>
    ''' Both branches open the port at 115200 baud, 8 data bits, no parity and one stop bit, using
    ''' whatever COMPort holds at call time.
    ''' </summary>
    Private Sub 嘗試連線()

        ' The Sleep calls block the UI thread: 500 ms on a first connect, and 1 s in total on a
        ' reconnect.
        Try
            Link_status.Visible = True
            If SP裝置 Is Nothing Then

                ' SP裝置 is assigned before Open. If Open throws, the field keeps a port that never
                ' opened, so 送出訊息 drops every write, and the next call takes the reconnect branch.
                SP裝置 = New SerialPort(COMPort, 115200, Parity.None, 8, StopBits.One)
                Call SP裝置.Open()
                寫入紀錄檔(COMPort + " start up")
                Link_status.Image = ic_connect
                Link_status.Location = New Point(825, 56)
                Link_status_msg.Visible = False
                Profile_combobox_drop.Image = Image.FromFile(Application.StartupPath & "/export/ic_dropdown.png")
                Thread.Sleep(500)
            Else
                ' Closes the old port and waits before the same name is opened again. The wait
                ' gives the driver time to release it.
                SP裝置.Close()
                Thread.Sleep(500)
                SP裝置 = Nothing
                SP裝置 = New SerialPort(COMPort, 115200, Parity.None, 8, StopBits.One)
                Thread.Sleep(500)
                SP裝置.Open()

                寫入紀錄檔(COMPort + " reconnect.")
                Link_status.Image = ic_connect
                Link_status.Location = New Point(825, 56)
                Link_status_msg.Visible = False
                Profile_combobox_drop.Image = Image.FromFile(Application.StartupPath & "/export/ic_dropdown.png")


            End If

        Catch ex As Exception
            寫入紀錄檔(ex.Message)
            ' Switches the header to the error icon and the red "Please Connect LIBERATOR"
            ' message, and swaps in the disabled dropdown arrow.
            Link_status.Image = icon_error
            Link_status.Location = New Point(825, 53)
            Link_status_msg.Location = New Point(869, 46)
            Link_status_msg.Size = New Size(327, 33)
            Link_status_msg.Visible = True
            Link_status_msg.BackColor = Color.FromArgb(28, 30, 35)
            Link_status_msg.ForeColor = Color.FromArgb(235, 44, 67)
            Link_status_msg.Text = "Please Connect LIBERATOR"
            Profile_combobox_drop.Image = Image.FromFile(Application.StartupPath & "/export/ic_dropdown_disable.png")
            PictureBox3.Size = New Size(380, 0)

            ' COMPort is reloaded from com.txt, so the next attempt uses the file's port name. If
            ' the file is missing, COMPort keeps its current value.
            If File.Exists(Application.StartupPath & "\com.txt") Then
                COMPort = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\com.txt")
            Else
                寫入紀錄檔("COM file does not exist")

            End If
        End Try
    End Sub

    ''' <summary>
    ''' The loop runs for i = 16, 32, 48 and 64, four packets in all. Each packet is the empty
    ''' template with byte 2 set to i, and it is sent as built.
    ''' </summary>
    Private Sub 送出連線測試指令()
        Dim i As Integer
        For i = 16 To 64 Step 16
            Dim tData() As Byte
            Dim j As Integer
            ' Clone returns Object, and the implicit conversion back to Byte() relies on late
            ' binding. A new copy per iteration keeps the shared template unchanged.
            tData = 空的訊息樣板.Clone
            tData(2) = i
            送出訊息(tData)
            Dim a = New my收發資料

            ' Only after sending are bytes 3 to 9 set to &HFF. The queued record therefore holds a
            ' copy that differs from the bytes that were written.
            For j = 3 To 9
                tData(j) = &HFF
            Next
            ' Each pending record starts with the current time, not succeeded and zero retries,
            ' and is appended to AL待處理指令 in send order.
            a.data = tData.Clone
            a.開始時間 = Now
            a.是否成功 = False
            a.重試次數 = 0
            AL待處理指令.Add(a)
        Next
    End Sub

    ''' <summary>
    ''' Returns without error when the port is missing or not open, so callers can send at any time.
    ''' Exactly the first 12 bytes of B are written, which matches the 12-byte templates; a shorter
    ''' array throws from SerialPort.Write.
    ''' </summary>
    Private Sub 送出訊息(ByVal B() As Byte)
        If SP裝置 Is Nothing Then Exit Sub

        If SP裝置.IsOpen() = False Then Exit Sub

        SP裝置.Write(B, 0, 12)

    End Sub

End Class
