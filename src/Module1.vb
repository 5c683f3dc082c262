' Holds the shared state and helpers for a profile editor with three buttons and an LED setting.
' Module-level variables and enums describe what is being edited, and the subs read and write
' profile text files, append to a daily log, and turn Windows key and mouse values into device key
' codes. A profile file holds 30 macro rows, ten per button, in the form
' buttonN_macro=name,index,步驟,code,duration,repeat,delay, followed by one LED row of seven
' comma-separated numbers after an equals sign. 讀出檔案 fills profileButton1內容 to profileButton3內容,
' profile巨集名稱 and profileLED內容 from such a file, and 寫入檔案 writes the same data back in the same
' order, so each of the three ArrayLists must already hold ten my巨集 items before either runs.
' 轉換key and 轉換滑鼠鍵 produce my按鍵定義 codes, 查詢代碼對應的按鍵文字 turns a code back into display text, and 165
' is the code returned for any input with no mapping.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Module Module1
    ''' <summary>
    ''' Win32 message number for mouse movement, 0x200 (512 decimal).
    ''' </summary>
    Public Const WM_MOUSEMOVE = &H200

    ''' <summary>
    ''' Declared without New, so these lists start as Nothing until some code assigns a list to
    ''' them.
    ''' </summary>
    Public AL待處理指令 As ArrayList
    Public AL頁籤列表 As ArrayList
    ''' <summary>
    ''' Has no initializer, so it starts as Nothing rather than an empty string.
    ''' </summary>
    Public 目前正在編輯的profile As String

    ''' <summary>
    ''' Win32 call that reports whether a key is down at the moment of the call. The Keys value is
    ''' passed as the virtual-key code, and a set high bit in the returned Short (a negative value)
    ''' means the key is being held.
    ''' </summary>
    Declare Unicode Function GetAsyncKeyState Lib "user32.DLL" (ByVal vKey As Keys) As Short
    ''' <summary>
    ''' Starts at 1, so it is a one-based count, unlike the zero-based 機器狀態 and profile arrays.
    ''' </summary>
    Public 目前第幾台設備 As Integer = 1
    ''' <summary>
    ''' The numeric values 0 to 3 are given explicitly, so they can be stored or compared as plain
    ''' integers without depending on member order.
    ''' </summary>
    Public Enum my呼吸燈效果
        none = 0
        A_MonochromeLight = 1
        B_Monochromebreathing = 2
        C_Colorfulstreamer = 3
    End Enum
    ''' <summary>
    ''' Starts at none (0) until an effect is chosen.
    ''' </summary>
    Public 目前正在使用的呼吸燈效果 As my呼吸燈效果 = my呼吸燈效果.none
    ''' <summary>
    ''' The three button entries use 0 to 2, the same numbers as the profile巨集名稱 slots and the order
    ''' of the button row blocks in the profile file; LED is 3.
    ''' </summary>
    Public Enum my位置
        Button1 = 0
        Button2 = 1
        Button3 = 2
        LED = 3
    End Enum

    Public 目前正在編輯位置 As my位置 = my位置.Button1
    Public Enum my按鈕
        按鈕1 = 0
        按鈕2 = 1
        按鈕3 = 2
    End Enum
    ''' <summary>
    ''' The button numbers that 繪製按鈕區域 takes.
    ''' </summary>
    Public Enum 按鈕種類
        滑鼠左鍵 = 0
        滑鼠右鍵 = 1
        滑鼠中鍵 = 2
    End Enum
    ''' <summary>
    ''' One macro table per button. Every routine here indexes these lists 0 to 9 and casts each
    ''' item with DirectCast to my巨集, so each list must be created with at least ten my巨集 entries
    ''' before 清除原先設定, 寫入檔案 or 讀出檔案 runs. Fewer items raise an out-of-range error, and any other
    ''' item type raises an invalid-cast error.
    ''' </summary>
    Public profileButton1內容, profileButton2內容, profileButton3內容 As ArrayList
    ''' <summary>
    ''' VB array bounds give the upper index, so 5 - 1 gives five slots, 0 to 4. 寫入Profile_name
    ''' writes only slots 0 to 3.
    ''' </summary>
    Public profile名稱(5 - 1) As String
    ''' <summary>
    ''' Four slots. Slots 0, 1 and 2 go with the button1, button2 and button3 row blocks of the
    ''' profile file. The routines here never read or write slot 3.
    ''' </summary>
    Public profile巨集名稱(4 - 1) As String
    ''' <summary>
    ''' Eight slots, but the LED row carries seven numbers, stored at 0 to 6. Reading, writing and
    ''' clearing all leave slot 7 untouched.
    ''' </summary>
    Public profileLED內容(8 - 1) As Integer
    ''' <summary>
    ''' Text shown by the PopMsg dialog; the file routines set it to "write error" or "read error"
    ''' just before showing the dialog.
    ''' </summary>
    Public 檔案錯誤訊息 As String = ""
    Private 對話方塊標題 As String = "Liberator Control Center"
    ''' <summary>
    ''' A range with Max, min, a current value and a length field. The structure has no checks that
    ''' keep value between min and Max, so code that sets it has to enforce that.
    ''' </summary>
    Public Structure my卷軸
        Public Max As Integer
        Public min As Integer
        Public value As Integer
        Public 長度 As Integer
    End Structure

    ''' <summary>
    ''' The values 0 to 4 are explicit. 初始 (0) is also the default value of 狀態 in any new my機器.
    ''' </summary>
    Public Enum my狀態
        初始 = 0
        偵測機器 = 1
        接收資料 = 2
        傳送資料 = 3
        停止 = 4
    End Enum

    ''' <summary>
    ''' 機器狀態 holds five of these at indices 0 to 4. Each starts with 名稱 as Nothing and 狀態 as 初始.
    ''' </summary>
    Public Structure my機器
        Public 名稱 As String
        Public 狀態 As my狀態
    End Structure
    Public 機器狀態(5 - 1) As my機器
    ''' <summary>
    ''' Set by 讀出檔案 to the path it was given, as soon as the file is found to exist and before any
    ''' line is parsed. It therefore changes even when the read fails part way.
    ''' </summary>
    Public 目前正在使用的profile As String = ""
    '目前選中的profile位置 0~4
    Public 目前選中的profile位置 As Integer = -1
    ''' <summary>
    ''' Native export with no arguments that returns a Boolean. The DLL has to be found on the
    ''' normal DLL search path at the first call, or a DllNotFoundException is raised at that point.
    ''' </summary>
    Public Declare Unicode Function GetDeviceInfo Lib "MySVID.DLL" () As Boolean


    ''' <summary>
    ''' Appends one line to a per-day log file: the current date and time in the local format, a
    ''' colon, then Str. Exceptions from opening or writing the file are caught and dropped.
    ''' </summary>
    Public Sub 寫入紀錄檔(ByVal Str As String)
        ' Application.StartupPath is the folder of the running executable, so the log sits beside
        ' the program and needs write access there. The folder check and CreateDirectory run
        ' before the Try, so a failure to create the folder reaches the caller.
        If System.IO.Directory.Exists(Application.StartupPath + "\log") = False Then
            System.IO.Directory.CreateDirectory(Application.StartupPath + "\log")
        End If
        ' Builds a yyyyMMdd name from the clock. Format with 0# pads to two digits, so month 3
        ' becomes 03 and day 9 becomes 09; the name is the four-digit year, then those two, then
        ' .log.
        Dim file As String = Format(Now.Year, "0###") + Format(Now.Month, "0#") + Format(Now.Day, "0#") + ".log"
        Try
            Dim sr As IO.StreamWriter
            ' True opens the file in append mode, so earlier lines from the same day are kept and
            ' the file is created by the first call of the day. The log uses UTF-8, while the
            ' profile files use the system default code page.
            sr = New IO.StreamWriter(Application.StartupPath + "\log\" + file, True, System.Text.Encoding.UTF8)
            sr.WriteLine(Now.ToString + ":" + Str)
            sr.Flush()
            sr.Close()
            sr.Dispose()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Visual states of a drawn button, numbered 0 to 3.
    ''' </summary>
    Public Enum my按鍵狀態
        Focus = 0
        Normal = 1
        Hover = 2
        Press = 3
    End Enum
    ''' <summary>
    ''' Device key codes. The keyboard values follow the USB HID keyboard usage IDs, from 0x04 for A
    ''' up to 0xE7 for the right GUI key, with 0xDE and 0xDF unassigned. The mouse entries follow
    ''' straight after at 232 to 235 (0xE8 to 0xEB). Profile files store these numbers in the code
    ''' column, and 讀出檔案 treats a code of 0 as an unused step.
    ''' </summary>
    Public Enum my按鍵定義
        KEYBOARD_ERROR_ROLLOVER = &H1    ' Note: 104 Type
        KEYBOARD_POST_FAIL = &H2           ' Note: 104 Type
        KEYBOARD_ERROR_UNDEFINED = &H3     ' Note: 104 Type
        KEYBOARD_A_AND_A = &H4             ' Note: 104 Type
        KEYBOARD_B_AND_B = &H5             ' Note: 104 Type
        KEYBOARD_C_AND_C = &H6             ' Note: 104 Type
        KEYBOARD_D_AND_D = &H7             ' Note: 104 Type
        KEYBOARD_E_AND_E = &H8             ' Note: 104 Type
        KEYBOARD_F_AND_F = &H9             ' Note: 104 Type
        KEYBOARD_G_AND_G = &HA           ' Note: 104 Type
        KEYBOARD_H_AND_H = &HB           ' Note: 104 Type
        KEYBOARD_I_AND_I = &HC           ' Note: 104 Type
        KEYBOARD_J_AND_J = &HD           ' Note: 104 Type
        KEYBOARD_K_AND_K = &HE           ' Note: 104 Type
        KEYBOARD_L_AND_L = &HF           ' Note: 104 Type
        KEYBOARD_M_AND_M = &H10            ' Note: 104 Type
        KEYBOARD_N_AND_N = &H11            ' Note: 104 Type
        KEYBOARD_O_AND_O = &H12            ' Note: 104 Type
        KEYBOARD_P_AND_P = &H13            ' Note: 104 Type
        KEYBOARD_Q_AND_Q = &H14            ' Note: 104 Type
        KEYBOARD_R_AND_R = &H15            ' Note: 104 Type
        KEYBOARD_S_AND_S = &H16            ' Note: 104 Type
        KEYBOARD_T_AND_T = &H17            ' Note: 104 Type
        KEYBOARD_U_AND_U = &H18            ' Note: 104 Type
        KEYBOARD_V_AND_V = &H19            ' Note: 104 Type
        KEYBOARD_W_AND_W = &H1A            ' Note: 104 Type
        KEYBOARD_X_AND_X = &H1B            ' Note: 104 Type
        KEYBOARD_Y_AND_Y = &H1C            ' Note: 104 Type
        KEYBOARD_Z_AND_Z = &H1D            ' Note: 104 Type
        KEYBOARD_1_AND_EXCLAMATION_POINT = &H1E     ' Note: 104 Type
        KEYBOARD_2_AND_AT = &H1F           ' Note: 104 Type
        KEYBOARD_3_AND_POUND = &H20        ' Note: 104 Type
        KEYBOARD_4_AND_DOLLAR = &H21       ' Note: 104 Type
        KEYBOARD_5_AND_PERCENT = &H22      ' Note: 104 Type
        KEYBOARD_6_AND_CARAT = &H23        ' Note: 104 Type
        KEYBOARD_7_AND_AMPERSAND = &H24     ' Note: 104 Type
        KEYBOARD_8_AND_ASTERISK = &H25     ' Note: 104 Type
        KEYBOARD_9_AND_LEFT_PAREN = &H26   ' Note: 104 Type
        KEYBOARD_0_AND_RIGHT_PAREN = &H27   ' Note: 104 Type
        KEYBOARD_ENTER = &H28              ' Note: 104 Type
        KEYBOARD_ESCAPE = &H29             ' Note: 104 Type
        KEYBOARD_DELETE = &H2A             ' Note: 104 Type
        KEYBOARD_TAB = &H2B                ' Note: 104 Type
        KEYBOARD_SPACEBAR = &H2C           ' Note: 104 Type
        KEYBOARD_MINUS_AND_UNDERSCORE = &H2D ' Note: 104 Type
        KEYBOARD_EQUALS_AND_PLUS = &H2E    ' Note: 104 Type
        KEYBOARD_LEFT_BRACKET_AND_LEFT_CURLY_BRACE = &H2F     ' Note: 104 Type
        KEYBOARD_RIGHT_BRACKET_AND_RIGHT_CURLY_BRACE = &H30   ' Note: 104 Type
        KEYBOARD_BACKSLASH_AND_PIPE = &H31     ' Note: 104 Type
        KEYBOARD_NON_US_POUND_AND_TILDE = &H32  ' Note: 104 Type
        KEYBOARD_SEMICOLON_AND_COLON = &H33  ' Note: 104 Type
        KEYBOARD_QUOTE_AND_DOUBLEQUOTE = &H34     ' Note: 104 Type
        KEYBOARD_GRAVE_ACCENT_AND_TILDE = &H35     ' Note: 104 Type
        KEYBOARD_COMMA_AND_LESS_THAN = &H36   ' Note: 104 Type
        KEYBOARD_PERIOD_AND_GREATER_THAN = &H37     ' Note: 104 Type
        KEYBOARD_SLASH_AND_QUESTION_MARK = &H38     ' Note: 104 Type
        KEYBOARD_CAPS_LOCK = &H39    ' Note: 104 Type
        KEYBOARD_F1 = &H3A                 ' Note: 104 Type
        KEYBOARD_F2 = &H3B                 ' Note: 104 Type
        KEYBOARD_F3 = &H3C                 ' Note: 104 Type
        KEYBOARD_F4 = &H3D                 ' Note: 104 Type
        KEYBOARD_F5 = &H3E                 ' Note: 104 Type
        KEYBOARD_F6 = &H3F                 ' Note: 104 Type
        KEYBOARD_F7 = &H40                 ' Note: 104 Type
        KEYBOARD_F8 = &H41                 ' Note: 104 Type
        KEYBOARD_F9 = &H42                 ' Note: 104 Type
        KEYBOARD_F10 = &H43                ' Note: 104 Type
        KEYBOARD_F11 = &H44                ' Note: 104 Type
        KEYBOARD_F12 = &H45                ' Note: 104 Type
        KEYBOARD_PRINTSCREEN = &H46  ' Note: 104 Type
        KEYBOARD_SCROLL_LOCK = &H47  ' Note: 104 Type
        KEYBOARD_PAUSE = &H48              ' Note: 104 Type
        KEYBOARD_INSERT = &H49             ' Note: 104 Type
        KEYBOARD_HOME = &H4A               ' Note: 104 Type
        KEYBOARD_PAGE_UP = &H4B            ' Note: 104 Type
        KEYBOARD_DELETE_FORWARD = &H4C     ' Note: 104 Type
        KEYBOARD_END = &H4D          ' Note: 104 Type
        KEYBOARD_PAGE_DOWN = &H4E       ' Note: 104 Type
        KEYBOARD_RIGHTARROW = &H4F      ' Note: 104 Type
        KEYBOARD_LEFTARROW = &H50      ' Note: 104 Type
        KEYBOARD_DOWNARROW = &H51       ' Note: 104 Type
        KEYBOARD_UPARROW = &H52      ' Note: 104 Type
        KEYPAD_NUM_LOCK_AND_CLEAR = &H53     ' Note: 104 Type
        KEYPAD_DIVIDE = &H54               ' Note: 104 Type
        KEYPAD_MULTIPLY = &H55             ' Note: 104 Type
        KEYPAD_SUBTRACT = &H56             ' Note: 104 Type
        KEYPAD_ADD = &H57                  ' Note: 104 Type
        KEYPAD_ENTER = &H58                ' Note: 104 Type
        KEYPAD_1_AND_END = &H59            ' Note: 104 Type
        KEYPAD_2_AND_DOWN_ARROW = &H5A     ' Note: 104 Type
        KEYPAD_3_AND_PAGE_DOWN = &H5B      ' Note: 104 Type
        KEYPAD_4_AND_LEFT_ARROW = &H5C     ' Note: 104 Type
        KEYPAD_5 = &H5D                    ' Note: 104 Type
        KEYPAD_6_AND_RIGHT_ARROW = &H5E    ' Note: 104 Type
        KEYPAD_7_AND_HOME = &H5F           ' Note: 104 Type
        KEYPAD_8_AND_UP_ARROW = &H60       ' Note: 104 Type
        KEYPAD_9_AND_PAGE_UP = &H61        ' Note: 104 Type
        KEYPAD_0_AND_INSERT = &H62         ' Note: 104 Type
        KEYPAD_PERIOD_AND_DELETE = &H63    ' Note: 104 Type
        KEYBOARD_NON_US_BACKSLASH_AND_PIPE = &H64     ' Note: 104 Type
        KEYBOARD_APPLICATION = &H65     ' Note: 104 Type
        KEYBOARD_POWER = &H66    ' Note: 104 Type
        KEYPAD_EQUALS = &H67              ' Note: 104 Type
        KEYBOARD_F13 = &H68                ' Note: 104 Type
        KEYBOARD_F14 = &H69                ' Note: 104 Type
        KEYBOARD_F15 = &H6A                ' Note: 104 Type
        KEYBOARD_F16 = &H6B                ' Note: 104 Type
        KEYBOARD_F17 = &H6C                ' Note: 104 Type
        KEYBOARD_F18 = &H6D                ' Note: 104 Type
        KEYBOARD_F19 = &H6E                ' Note: 104 Type
        KEYBOARD_F20 = &H6F                ' Note: 104 Type
        KEYBOARD_F21 = &H70                ' Note: 104 Type
        KEYBOARD_F22 = &H71                ' Note: 104 Type
        KEYBOARD_F23 = &H72                ' Note: 104 Type
        KEYBOARD_F24 = &H73                ' Note: 104 Type
        KEYBOARD_EXECUTE = &H74            ' Note: 104 Type
        KEYBOARD_HELP = &H75               ' Note: 104 Type
        KEYBOARD_MENU = &H76               ' Note: 104 Type
        KEYBOARD_SELECT = &H77             ' Note: 104 Type
        KEYBOARD_STOP = &H78               ' Note: 104 Type
        KEYBOARD_AGAIN = &H79              ' Note: 104 Type
        KEYBOARD_UNDO = &H7A               ' Note: 104 Type
        KEYBOARD_CUT = &H7B                ' Note: 104 Type
        KEYBOARD_COPY = &H7C               ' Note: 104 Type
        KEYBOARD_PASTE = &H7D              ' Note: 104 Type
        KEYBOARD_FIND = &H7E               ' Note: 104 Type
        KEYBOARD_MUTE = &H7F               ' Note: 104 Type
        KEYBOARD_VOLUME_UP = &H80          ' Note: 104 Type
        KEYBOARD_VOLUME_DOWN = &H81   ' Note: 104 Type
        KEYBOARD_LOCKING_CAPS_LOCK = &H82     ' Note: 104 Type
        KEYBOARD_LOCKING_NUM_LOCK = &H83      ' Note: 104 Type
        KEYBOARD_LOCKING_SCROLL_LOCK = &H84   ' Note: 104 Type
        KEYPAD_COMMA = &H85         ' Note: 104 Type
        KEYPAD_EQUAL_SIGN = &H86      ' Note: 104 Type
        KEYBOARD_INTERNATIONAL1 = &H87      ' Note: 104 Type
        KEYBOARD_INTERNATIONAL2 = &H88      ' Note: 104 Type
        KEYBOARD_INTERNATIONAL3 = &H89      ' Note: 104 Type
        KEYBOARD_INTERNATIONAL4 = &H8A   ' Note: 104 Type
        KEYBOARD_INTERNATIONAL5 = &H8B   ' Note: 104 Type
        KEYBOARD_INTERNATIONAL6 = &H8C   ' Note: 104 Type
        KEYBOARD_INTERNATIONAL7 = &H8D   ' Note: 104 Type
        KEYBOARD_INTERNATIONAL8 = &H8E   ' Note: 104 Type
        KEYBOARD_INTERNATIONAL9 = &H8F   ' Note: 104 Type
        KEYBOARD_LANG1 = &H90                ' Note: 104 Type
        KEYBOARD_LANG2 = &H91                ' Note: 104 Type
        KEYBOARD_LANG3 = &H92                ' Note: 104 Type
        KEYBOARD_LANG4 = &H93                ' Note: 104 Type
        KEYBOARD_LANG5 = &H94                ' Note: 104 Type
        KEYBOARD_LANG6 = &H95                ' Note: 104 Type
        KEYBOARD_LANG7 = &H96                ' Note: 104 Type
        KEYBOARD_LANG8 = &H97                ' Note: 104 Type
        KEYBOARD_LANG9 = &H98                ' Note: 104 Type
        KEYBOARD_ALTERNATE_ERASE = &H99   ' Note: 104 Type
        KEYBOARD_SYSREQ_SLASH_ATTENTION = &H9A   ' Note: 104 Type
        KEYBOARD_CANCEL = &H9B            ' Note: 104 Type
        KEYBOARD_CLEAR = &H9C               ' Note: 104 Type
        KEYBOARD_PRIOR = &H9D               ' Note: 104 Type
        KEYBOARD_RETURN = &H9E             ' Note: 104 Type
        KEYBOARD_SEPARATOR = &H9F          ' Note: 104 Type
        KEYBOARD_OUT = &HA0                ' Note: 104 Type
        KEYBOARD_OPER = &HA1               ' Note: 104 Type
        KEYBOARD_CLEAR_SLASH_AGAIN = &HA2     ' Note: 104 Type
        KEYBOARD_CRSEL_SLASH_PROPS = &HA3     ' Note: 104 Type
        KEYBOARD_EXSEL = &HA4          ' Note: 104 Type
        KEYPAD_00 = &HB0             ' Note: 104 Type
        KEYPAD_000 = &HB1      ' Note: 104 Type
        THOUSANDS_SEPARATOR = &HB2      ' Note: 104 Type
        DECIMAL_SEPARATOR = &HB3     ' Note: 104 Type
        CURRENCY_UNIT = &HB4        ' Note: 104 Type
        CURRENCY_SUBUNIT = &HB5              ' Note: 104 Type
        KEYPAD_LEFT_PAREN = &HB6           ' Note: 104 Type
        KEYPAD_RIGHT_PAREN = &HB7          ' Note: 104 Type
        KEYPAD_LEFT_CURLY_BRACE = &HB8   ' Note: 104 Type
        KEYPAD_RIGHT_CURLY_BRACE = &HB9   ' Note: 104 Type
        KEYPAD_TAB = &HBA                ' Note: 104 Type
        KEYPAD_BACKSPACE = &HBB           ' Note: 104 Type
        KEYPAD_A = &HBC                   ' Note: 104 Type
        KEYPAD_B = &HBD                   ' Note: 104 Type
        KEYPAD_C = &HBE                   ' Note: 104 Type
        KEYPAD_D = &HBF                   ' Note: 104 Type
        KEYPAD_E = &HC0                   ' Note: 104 Type
        KEYPAD_F = &HC1                   ' Note: 104 Type
        KEYPAD_XOR = &HC2                  ' Note: 104 Type
        KEYPAD_CARAT = &HC3               ' Note: 104 Type
        KEYPAD_PERCENT = &HC4             ' Note: 104 Type
        KEYPAD_LESS_THAN = &HC5           ' Note: 104 Type
        KEYPAD_GREATER_THAN = &HC6     ' Note: 104 Type
        KEYPAD_AMPERSAND = &HC7           ' Note: 104 Type
        KEYPAD_DOUBLEAMPERSAND = &HC8     ' Note: 104 Type
        KEYPAD_PIPE = &HC9               ' Note: 104 Type
        KEYPAD_DOUBLEPIPE = &HCA       ' Note: 104 Type
        KEYPAD_COLON = &HCB               ' Note: 104 Type
        KEYPAD_POUND_SIGN = &HCC          ' Note: 104 Type
        KEYPAD_SPACE = &HCD               ' Note: 104 Type
        KEYPAD_AT_SIGN = &HCE             ' Note: 104 Type
        KEYPAD_EXCLAMATION_POINT = &HCF    ' Note: 104 Type
        KEYPAD_MEMORY_STORE = &HD0        ' Note: 104 Type
        KEYPAD_MEMORY_RECALL = &HD1       ' Note: 104 Type
        KEYPAD_MEMORY_CLEAR = &HD2        ' Note: 104 Type
        KEYPAD_MEMORY_ADD = &HD3          ' Note: 104 Type
        KEYPAD_MEMORY_SUBTRACT = &HD4     ' Note: 104 Type
        KEYPAD_MEMORY_MULTIPLY = &HD5     ' Note: 104 Type
        KEYPAD_MEMORY_DIVIDE = &HD6      ' Note: 104 Type
        KEYPAD_PLUS_SLASH_MINUS = &HD7   ' Note: 104 Type
        KEYPAD_CLEAR = &HD8               ' Note: 104 Type
        KEYPAD_CLEAR_ENTRY = &HD9        ' Note: 104 Type
        KEYPAD_BINARY = &HDA               ' Note: 104 Type
        KEYPAD_OCTAL = &HDB                ' Note: 104 Type
        KEYPAD_DECIMAL = &HDC              ' Note: 104 Type
        KEYPAD_HEXADECIMAL = &HDD         ' Note: 104 Type
        ' Reserved: &HDE-DF
        KEYBOARD_LEFT_CONTROL = &HE0        ' Note: 104 Type
        KEYBOARD_LEFT_SHIFT = &HE1          ' Note: 104 Type
        KEYBOARD_LEFT_ALT = &HE2           ' Note: 104 Type
        KEYBOARD_LEFT_GUI = &HE3           ' Note: 104 Type
        KEYBOARD_RIGHT_CONTROL = &HE4   ' Note: 104 Type
        KEYBOARD_RIGHT_SHIFT = &HE5        ' Note: 104 Type
        KEYBOARD_RIGHT_ALT = &HE6    ' Note: 104 Type
        KEYBOARD_RIGHT_GUI = &HE7         ' Note: 104 Type
        ''' <summary>
        ''' These are written in decimal while the rest are hex; 232 is 0xE8, one past
        ''' KEYBOARD_RIGHT_GUI. 寫入預設檔案 writes 232, 233 and 234 as the first step of buttons 1, 2 and
        ''' 3.
        ''' </summary>
        MOUSE_LEFT = 232                 ' Note: 104 Type
        MOUSE_RIGHT = 233                 ' Note: 104 Type
        MOUSE_MIDDLE = 234               ' Note: 104 Type
        MOUSE_ALL = 235                 ' Note: 104 Type
    End Enum

    ''' <summary>
    ''' One macro step. Every field except 是否使用 and 按鍵代碼 is a String, so numeric-looking values stay
    ''' as the text read from or written to the file. Assigning a number to one of them, as 清除原先設定
    ''' does, stores its text form, such as "0".
    ''' </summary>
    Public Structure my巨集
        ''' <summary>
        ''' 讀出檔案 sets this from 按鍵代碼 (True when the code is nonzero), and 寫入檔案 does not store it.
        ''' </summary>
        Public 是否使用 As Boolean
        Public 步驟 As String

        ''' <summary>
        ''' Not written to the file. 讀出檔案 rebuilds it from the code on every load.
        ''' </summary>
        Public 按鍵文字 As String
        ''' <summary>
        ''' Stored in the file as its integer value, not its member name.
        ''' </summary>
        Public 按鍵代碼 As my按鍵定義

        ''' <summary>
        ''' Kept as text. An empty field written by 寫入空白檔案 comes back as an empty string, while the
        ''' code column goes through Val, which turns an empty field into 0.
        ''' </summary>
        Public duration, repeat, delay As String
    End Structure


    ''' <summary>
    ''' data is declared without a size, so it is Nothing until an array is assigned to it.
    ''' </summary>
    Public Structure my收發資料
        Public data() As Byte
        Public 重試次數 As Integer
        Public 開始時間 As Date
        Public 是否成功 As Boolean
    End Structure

    ''' <summary>
    ''' Resets all ten steps of all three buttons, clears the first three macro names and clears the
    ''' seven LED values.
    ''' </summary>
    Public Sub 清除原先設定()
        ' Each list item is a boxed my巨集 structure, so the loop takes a copy, changes it and
        ' stores it back. Changing tmpButton without the final assignment would leave the list as
        ' it was.
        Dim tmpButton As my巨集
        For i As Integer = 0 To 9
            tmpButton = DirectCast(profileButton1內容.Item(i), my巨集)
            ' Option Strict is off, so the Integer 1 is stored in the String field as "1", and the
            ' zeros below become "0". A cleared step is therefore written as 1,0,0,0,0 after its
            ' index.
            tmpButton.步驟 = 1
            tmpButton.按鍵文字 = ""

            ' 0 is not a member of my按鍵定義, but the enum field accepts it, and 讀出檔案 treats code 0
            ' as an unused step.
            tmpButton.按鍵代碼 = 0
            tmpButton.duration = 0

            tmpButton.repeat = 0
            tmpButton.delay = 0
            tmpButton.是否使用 = False
            profileButton1內容.Item(i) = tmpButton
        Next
        For i As Integer = 0 To 9
            tmpButton = DirectCast(profileButton2內容.Item(i), my巨集)
            tmpButton.步驟 = 1
            tmpButton.按鍵文字 = ""

            tmpButton.按鍵代碼 = 0
            tmpButton.duration = 0

            tmpButton.repeat = 0
            tmpButton.delay = 0
            tmpButton.是否使用 = False
            profileButton2內容.Item(i) = tmpButton
        Next
        For i As Integer = 0 To 9
            tmpButton = DirectCast(profileButton3內容.Item(i), my巨集)
            tmpButton.步驟 = 1
            tmpButton.按鍵文字 = ""

            tmpButton.按鍵代碼 = 0
            tmpButton.duration = 0

            tmpButton.repeat = 0
            tmpButton.delay = 0
            tmpButton.是否使用 = False
            profileButton3內容.Item(i) = tmpButton
        Next
        ' Only slots 0 to 2 hold button macro names, so slot 3 keeps its value.
        For i As Integer = 0 To 2
            profile巨集名稱(i) = ""
        Next
        ' Clears indices 0 to 6, the seven values the LED row carries.
        For i As Integer = 0 To 6
            profileLED內容(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' Writes the in-memory profile to 檔名, replacing any existing file: 30 macro rows (ten each for
    ''' button1, button2 and button3), then one LED row. For example, a first step named Mouse Left
    ''' with 步驟 1, code MOUSE_LEFT, duration 0, repeat 1 and delay 0 gives button1_macro=Mouse
    ''' Left,1,1,232,0,1,0. 讀出檔案 reads fields by position, so the field order here must stay the
    ''' same as there.
    ''' </summary>
    Public Sub 寫入檔案(ByVal 檔名 As String)
        Dim i As Integer
        Dim Str As String
        Dim tmpButton As my巨集
        Dim msg As New PopMsg
        ' Created before the Try, so a bad path or a locked file throws to the caller instead of
        ' showing the dialog. False means overwrite. Encoding.Default is the system ANSI code
        ' page, also used by 讀出檔案, so non-ASCII names come back unchanged only when both run under
        ' the same code page.
        Dim sw As New IO.StreamWriter(檔名, False, System.Text.Encoding.Default)
        Try
            i = 0
            ' Do Until (i > 9) runs for i = 0 to 9, ten rows per button. The three loops differ
            ' only in the list, the label and the macro-name slot.
            Do Until (i > 9)
                tmpButton = DirectCast(profileButton1內容.Item(i), my巨集)
                Str = "button1_macro="
                ' The macro name goes into every row, but 讀出檔案 takes it only from the first row of
                ' each button. A name must not contain a comma, because a comma would shift every
                ' later field by one position.
                Str = Str + profile巨集名稱(0) + ","
                ' The written index is one-based (1 to 10), while the list index is 0 to 9. The
                ' reader skips this column and relies on row order instead.
                Str = Str + (i + 1).ToString + ","
                Str = Str + tmpButton.步驟.ToString + ","

                ' The enum is written as its number, so KEYBOARD_A_AND_A becomes 4, which Val
                ' turns back into the code on reading.
                Str = Str + CType(tmpButton.按鍵代碼, Int32).ToString + ","
                Str = Str + tmpButton.duration.ToString + ","

                Str = Str + tmpButton.repeat.ToString + ","
                Str = Str + tmpButton.delay.ToString

                sw.WriteLine(Str)
                i += 1
            Loop
            i = 0
            Do Until (i > 9)
                tmpButton = DirectCast(profileButton2內容.Item(i), my巨集)
                Str = "button2_macro="
                Str = Str + profile巨集名稱(1) + ","
                Str = Str + (i + 1).ToString + ","
                Str = Str + tmpButton.步驟.ToString + ","

                Str = Str + CType(tmpButton.按鍵代碼, Int32).ToString + ","

                Str = Str + tmpButton.duration.ToString + ","
                Str = Str + tmpButton.repeat.ToString + ","
                Str = Str + tmpButton.delay.ToString

                sw.WriteLine(Str)
                i += 1
            Loop
            i = 0
            Do Until (i > 9)
                tmpButton = DirectCast(profileButton3內容.Item(i), my巨集)
                Str = "button3_macro="
                Str = Str + profile巨集名稱(2) + ","
                Str = Str + (i + 1).ToString + ","
                Str = Str + tmpButton.步驟.ToString + ","

                Str = Str + CType(tmpButton.按鍵代碼, Int32).ToString + ","

                Str = Str + tmpButton.duration.ToString + ","
                Str = Str + tmpButton.repeat.ToString + ","
                Str = Str + tmpButton.delay.ToString

                sw.WriteLine(Str)
                i += 1
            Loop

            ' Seven values from profileLED內容(0) to (6). For example, the values 寫入空白檔案 uses give
            ' LED_macro=0,255,255,1,50,50,0.
            Str = "LED_macro="
            Str = Str + profileLED內容(0).ToString + ","
            Str = Str + profileLED內容(1).ToString + ","
            Str = Str + profileLED內容(2).ToString + ","

            Str = Str + profileLED內容(3).ToString + ","
            Str = Str + profileLED內容(4).ToString + ","
            Str = Str + profileLED內容(5).ToString + ","
            Str = Str + profileLED內容(6).ToString
            sw.WriteLine(Str)
        Catch ex As Exception
            ' 檔案錯誤訊息 holds the message only while the dialog is open and is reset to "" once it
            ' closes.
            檔案錯誤訊息 = "write error"
            ' Rows written before the failure stay in the writer's buffer and reach the file when
            ' it is closed below.
            msg.ShowDialog()
            檔案錯誤訊息 = ""
        End Try

        ' Close flushes the buffered rows. It is outside the Try, so it runs after both success
        ' and a caught write error.
        sw.Close()
    End Sub
    ''' <summary>
    ''' Writes a blank profile in the same 31-row layout as 寫入檔案: macro names Macro1 to Macro3, the
    ''' one-based index, and five empty fields, for example button1_macro=Macro1,1,,,, . When 讀出檔案
    ''' loads it, each step gets code Val("") = 0 and so 是否使用 False, and 步驟, duration, repeat and
    ''' delay are empty strings.
    ''' </summary>
    Public Sub 寫入空白檔案(ByVal 檔名 As String)
        'write out initial content
        Dim i As Integer
        Dim Str As String
        Dim msg As New PopMsg
        ' As in 寫入檔案, the writer is created outside the Try with the default code page and
        ' overwrites any existing file.
        Dim sw As New IO.StreamWriter(檔名, False, System.Text.Encoding.Default)
        Try
            i = 0
            Do Until (i > 9)
                Str = "button1_macro="
                Str = Str + "Macro1" + ","
                Str = Str + (i + 1).ToString + ","
                Str = Str + "" + ","

                Str = Str + "" + ","
                Str = Str + "" + ","

                Str = Str + "" + ","
                Str = Str + ""
                sw.WriteLine(Str)
                i += 1
            Loop
            i = 0
            Do Until (i > 9)
                Str = "button2_macro="
                Str = Str + "Macro2" + ","
                Str = Str + (i + 1).ToString + ","
                Str = Str + "" + ","

                Str = Str + "" + ","

                Str = Str + "" + ","
                Str = Str + "" + ","
                Str = Str + ""
                sw.WriteLine(Str)
                i += 1
            Loop
            i = 0
            Do Until (i > 9)
                Str = "button3_macro="
                Str = Str + "Macro3" + ","
                Str = Str + (i + 1).ToString + ","
                Str = Str + "" + ","

                Str = Str + "" + ","

                Str = Str + "" + ","
                Str = Str + "" + ","
                Str = Str + ""
                sw.WriteLine(Str)
                i += 1
            Loop

            ' Fixed starting LED values 0,255,255,1,50,50,0, which 讀出檔案 reads back into
            ' profileLED內容(0) to (6) in that order.
            Str = "LED_macro="
            Str = Str + "0" + ","
            Str = Str + "255" + ","
            Str = Str + "255" + ","

            Str = Str + "1" + ","
            Str = Str + "50" + ","
            Str = Str + "50" + ","
            Str = Str + "0"
            sw.WriteLine(Str)

        Catch ex As Exception
            檔案錯誤訊息 = "write error"
            msg.ShowDialog()
            檔案錯誤訊息 = ""
        End Try

        sw.Close()
    End Sub
    ''' <summary>
    ''' Writes a starting profile. The first row of each button holds 步驟 1, that button's mouse code
    ''' (232 for Mouse Left on button1, 233 for Mouse Right on button2, 234 for Mouse Middle on
    ''' button3), duration 0, repeat 1 and delay 0. The other nine rows of each button are empty.
    ''' </summary>
    Public Sub 寫入預設檔案(ByVal 檔名 As String)
        'write out initial content
        Dim i As Integer
        Dim Str As String
        Dim msg As New PopMsg
        Dim sw As New IO.StreamWriter(檔名, False, System.Text.Encoding.Default)
        Try
            i = 0
            Do Until (i > 9)
                Str = "button1_macro="
                Str = Str + "Mouse Left" + ","
                Str = Str + (i + 1).ToString + ","
                ' Only index 0 gets values, giving for example button1_macro=Mouse
                ' Left,1,1,232,0,1,0.
                If (i = 0) Then
                    Str = Str + "1" + ","
                    Str = Str + CType(my按鍵定義.MOUSE_LEFT, Int32).ToString + ","
                    Str = Str + "0" + ","
                    Str = Str + "1" + ","
                    Str = Str + "0"
                Else
                    ' Empty rows end with five commas, such as button1_macro=Mouse Left,2,,,,,,
                    ' which splits into eight fields. 讀出檔案 reads only up to the seventh, so the
                    ' extra empty field is ignored.
                    Str = Str + "" + ","

                    Str = Str + "" + ","
                    Str = Str + "" + ","

                    Str = Str + "" + ","
                    Str = Str + "" + ","
                End If
                sw.WriteLine(Str)
                i += 1
            Loop
            i = 0
            Do Until (i > 9)
                Str = "button2_macro="
                Str = Str + "Mouse Right" + ","
                Str = Str + (i + 1).ToString + ","
                If (i = 0) Then
                    Str = Str + "1" + ","
                    Str = Str + CType(my按鍵定義.MOUSE_RIGHT, Int32).ToString + ","
                    Str = Str + "0" + ","
                    Str = Str + "1" + ","
                    Str = Str + "0"
                Else
                    Str = Str + "" + ","

                    Str = Str + "" + ","
                    Str = Str + "" + ","

                    Str = Str + "" + ","
                    Str = Str + "" + ","
                End If
                sw.WriteLine(Str)
                i += 1
            Loop
            i = 0
            Do Until (i > 9)
                Str = "button3_macro="
                Str = Str + "Mouse Middle" + ","
                Str = Str + (i + 1).ToString + ","
                If (i = 0) Then
                    Str = Str + "1" + ","
                    Str = Str + CType(my按鍵定義.MOUSE_MIDDLE, Int32).ToString + ","
                    Str = Str + "0" + ","
                    Str = Str + "1" + ","
                    Str = Str + "0"
                Else

                    Str = Str + "" + ","

                    Str = Str + "" + ","
                    Str = Str + "" + ","

                    Str = Str + "" + ","
                    Str = Str + "" + ","
                End If
                sw.WriteLine(Str)
                i += 1
            Loop

            ' The text before the equals sign differs from the LED_macro label used by the other
            ' writers. This does not matter to 讀出檔案, which keeps only what follows the first
            ' equals sign.
            Str = "LED_marco="
            ' Starting LED values 104,220,255,3,50,50,0, stored in profileLED內容(0) to (6) in that
            ' order when read.
            Str = Str + "104" + ","
            Str = Str + "220" + ","
            Str = Str + "255" + ","

            Str = Str + "3" + ","
            Str = Str + "50" + ","
            Str = Str + "50" + ","
            Str = Str + "0"
            sw.WriteLine(Str)

        Catch ex As Exception
            檔案錯誤訊息 = "write error"
            msg.ShowDialog()
            檔案錯誤訊息 = ""
        End Try

        sw.Close()
    End Sub
    ''' <summary>
    ''' Writes profile名稱(0) to (3), one per line, overwriting the file; slot 4 is not written. There
    ''' is no Try here, so I/O errors reach the caller.
    ''' </summary>
    Public Sub 寫入Profile_name(ByVal 檔名 As String)
        Dim sw As New IO.StreamWriter(檔名, False, System.Text.Encoding.Default)
        sw.WriteLine(profile名稱(0))
        sw.WriteLine(profile名稱(1))
        sw.WriteLine(profile名稱(2))
        sw.WriteLine(profile名稱(3))
        sw.Close()
    End Sub
    '讀取設定檔 讀取參數0的時候全部讀取 1的時候讀profile 2的時候讀取 LED
    Public Sub 讀出檔案(ByVal 檔名 As String, Optional ByVal 讀取參數 As Integer = 0)
        ' If the file does not exist, the sub returns without changing anything. A 讀取參數 value
        ' other than 0, 1 or 2 still opens the file and records its path, then reads nothing and
        ' closes it.
        Dim i As Integer
        Dim Str As String
        Dim Str_array() As String
        Dim tmpButton As my巨集
        Dim msg As New PopMsg

        If (System.IO.File.Exists(檔名) = False) Then
            Exit Sub
        End If
        ' Uses the same default code page as the writers. The next statement records the path as
        ' the current profile before parsing starts.
        Dim sr As New IO.StreamReader(檔名, System.Text.Encoding.Default)
        目前正在使用的profile = 檔名
        Try
            If (讀取參數 = 0 Or 讀取參數 = 1) Then
                i = 0
                ' Rows are taken strictly by position: the first ten lines belong to button1, the
                ' next ten to button2 and the next ten to button3. The index column inside each
                ' row is not checked.
                Do Until (i > 9)
                    ' A fresh structure for each row, so no field carries over from the previous
                    ' row.
                    tmpButton = New my巨集
                    Str = sr.ReadLine
                    ' ReadLine returns Nothing at the end of the file, so a file with fewer lines
                    ' than expected makes Split throw. The Catch below handles it after the
                    ' earlier rows have already been stored.
                    Str_array = Str.Split(",")
                    If (i = 0) Then
                        ' Only the first row of each button supplies the macro name: the text
                        ' after the first equals sign up to the first comma. For example,
                        ' button1_macro=Mouse Left,1,... gives Mouse Left. The names on the other
                        ' nine rows are ignored.
                        Str_array(0) = Str_array(0).Substring(Str_array(0).IndexOf("=") + 1)
                        profile巨集名稱(0) = Str_array(0)
                    End If
                    ' Fields 2 to 6 are 步驟, code, duration, repeat and delay; field 1, the written
                    ' index, is skipped.
                    tmpButton.步驟 = Str_array(2)
                    ' Val reads the leading digits and returns 0 for an empty or non-numeric field
                    ' instead of raising an error. Rows from 寫入空白檔案 therefore get code 0, and the
                    ' text lookup returns an empty string.
                    tmpButton.按鍵文字 = 查詢代碼對應的按鍵文字(Val(Str_array(3)))
                    tmpButton.按鍵代碼 = Val(Str_array(3))
                    ' A step counts as used whenever its code is nonzero, including 165, the value
                    ' the converters return for unmapped keys.
                    If (tmpButton.按鍵代碼 = 0) Then
                        tmpButton.是否使用 = False
                    Else
                        tmpButton.是否使用 = True
                    End If
                    ' Duration, repeat and delay keep the raw text of the field, with no parsing
                    ' or range check.
                    tmpButton.duration = Str_array(4)
                    tmpButton.repeat = Str_array(5)
                    tmpButton.delay = Str_array(6)
                    ' Assigning through Item replaces an existing entry and never adds one, so the
                    ' list must already hold ten entries. An ArrayList throws for an index at or
                    ' past its Count.
                    profileButton1內容.Item(i) = tmpButton
                    i += 1
                Loop
                i = 0
                Do Until (i > 9)
                    tmpButton = New my巨集
                    Str = sr.ReadLine
                    Str_array = Str.Split(",")
                    If (i = 0) Then
                        Str_array(0) = Str_array(0).Substring(Str_array(0).IndexOf("=") + 1)
                        profile巨集名稱(1) = Str_array(0)
                    End If
                    tmpButton.步驟 = Str_array(2)

                    tmpButton.按鍵文字 = 查詢代碼對應的按鍵文字(Val(Str_array(3)))
                    tmpButton.按鍵代碼 = Val(Str_array(3))
                    If (tmpButton.按鍵代碼 = 0) Then
                        tmpButton.是否使用 = False
                    Else
                        tmpButton.是否使用 = True
                    End If

                    tmpButton.duration = Str_array(4)
                    tmpButton.repeat = Str_array(5)
                    tmpButton.delay = Str_array(6)
                    profileButton2內容.Item(i) = tmpButton
                    i += 1
                Loop
                i = 0
                Do Until (i > 9)
                    tmpButton = New my巨集
                    Str = sr.ReadLine
                    Str_array = Str.Split(",")
                    If (i = 0) Then
                        Str_array(0) = Str_array(0).Substring(Str_array(0).IndexOf("=") + 1)
                        profile巨集名稱(2) = Str_array(0)
                    End If
                    tmpButton.步驟 = Str_array(2)
                    tmpButton.按鍵文字 = 查詢代碼對應的按鍵文字(Val(Str_array(3)))
                    tmpButton.按鍵代碼 = Val(Str_array(3))
                    If (tmpButton.按鍵代碼 = 0) Then
                        tmpButton.是否使用 = False
                    Else
                        tmpButton.是否使用 = True
                    End If
                    tmpButton.duration = Str_array(4)
                    tmpButton.repeat = Str_array(5)
                    tmpButton.delay = Str_array(6)

                    profileButton3內容.Item(i) = tmpButton
                    i += 1
                Loop
            End If
            ' In mode 0 this follows the macro rows directly, so the next line read is the 31st,
            ' the LED row.
            If (讀取參數 = 0 Or 讀取參數 = 2) Then
                ' With 讀取參數 2 the thirty macro rows before the LED row are passed over.
                If 讀取參數 = 2 Then
                    For i = 1 To 30
                        sr.ReadLine()
                    Next
                End If
                ' Everything up to the first equals sign is dropped, so the label text is not
                ' checked, and the rest is split on commas. Fewer than seven fields raises an
                ' out-of-range error, which the Catch turns into the read error dialog after the
                ' earlier LED slots have been set.
                Str = sr.ReadLine
                Str = Str.Substring(Str.IndexOf("=") + 1)
                Str_array = Str.Split(",")
                ' Each value goes through Val, so "255" becomes 255 and an empty field becomes 0.
                ' Fields after the seventh are ignored.
                For i = 0 To 6
                    profileLED內容(i) = Val(Str_array(i))
                Next
            End If
        Catch exception As Exception
            檔案錯誤訊息 = "read error"
            ' Values stored before the failing line stay in the arrays, so a failed read can leave
            ' a profile that mixes new and old data.
            msg.ShowDialog()
            檔案錯誤訊息 = ""
        End Try
        ' Runs after both the normal path and the Catch.
        sr.Close()
    End Sub
    ''' <summary>
    ''' Maps a WinForms mouse button to its device code: Left gives 232, Right 233 and Middle 234.
    ''' XButton1, XButton2, None or a combination of buttons matches no case and gives 165.
    ''' </summary>
    Public Function 轉換滑鼠鍵(ByVal 按鈕 As System.Windows.Forms.MouseButtons) As my按鍵定義
        Select Case 按鈕
            Case System.Windows.Forms.MouseButtons.Left
                Return my按鍵定義.MOUSE_LEFT
            Case System.Windows.Forms.MouseButtons.Right
                Return my按鍵定義.MOUSE_RIGHT
            Case System.Windows.Forms.MouseButtons.Middle
                Return my按鍵定義.MOUSE_MIDDLE
        End Select
        ' 165 is not a member of my按鍵定義, so 查詢代碼對應的按鍵文字 returns an empty string for it, but 讀出檔案
        ' still marks a step with this code as used.
        Return 165 'MACRO_NOT_DEFIND
    End Function
    ''' <summary>
    ''' Maps a WinForms key to its device code. It covers letters, both digit rows, arrows and
    ''' navigation keys, F1 to F12, common punctuation, the lock keys, the volume keys and the
    ''' numpad operators. The Select compares the whole Keys value, so a key combined with a
    ''' modifier flag, such as Keys.A Or Keys.Shift, matches no case and returns 165.
    ''' </summary>
    Public Function 轉換key(ByVal 按鍵 As Keys) As my按鍵定義
        Select Case 按鍵
            Case Windows.Forms.Keys.A
                Return my按鍵定義.KEYBOARD_A_AND_A
            Case Windows.Forms.Keys.B
                Return my按鍵定義.KEYBOARD_B_AND_B
            Case Windows.Forms.Keys.C
                Return my按鍵定義.KEYBOARD_C_AND_C
            Case Windows.Forms.Keys.D
                Return my按鍵定義.KEYBOARD_D_AND_D
            Case Windows.Forms.Keys.E
                Return my按鍵定義.KEYBOARD_E_AND_E
            Case Windows.Forms.Keys.F
                Return my按鍵定義.KEYBOARD_F_AND_F
            Case Windows.Forms.Keys.G
                Return my按鍵定義.KEYBOARD_G_AND_G
            Case Windows.Forms.Keys.H
                Return my按鍵定義.KEYBOARD_H_AND_H
            Case Windows.Forms.Keys.I
                Return my按鍵定義.KEYBOARD_I_AND_I
            Case Windows.Forms.Keys.J
                Return my按鍵定義.KEYBOARD_J_AND_J
            Case Windows.Forms.Keys.K
                Return my按鍵定義.KEYBOARD_K_AND_K
            Case Windows.Forms.Keys.L
                Return my按鍵定義.KEYBOARD_L_AND_L
            Case Windows.Forms.Keys.M
                Return my按鍵定義.KEYBOARD_M_AND_M
            Case Windows.Forms.Keys.N
                Return my按鍵定義.KEYBOARD_N_AND_N
            Case Windows.Forms.Keys.O
                Return my按鍵定義.KEYBOARD_O_AND_O
            Case Windows.Forms.Keys.P
                Return my按鍵定義.KEYBOARD_P_AND_P
            Case Windows.Forms.Keys.Q
                Return my按鍵定義.KEYBOARD_Q_AND_Q
            Case Windows.Forms.Keys.R
                Return my按鍵定義.KEYBOARD_R_AND_R
            Case Windows.Forms.Keys.S
                Return my按鍵定義.KEYBOARD_S_AND_S
            Case Windows.Forms.Keys.T
                Return my按鍵定義.KEYBOARD_T_AND_T
            Case Windows.Forms.Keys.U
                Return my按鍵定義.KEYBOARD_U_AND_U
            Case Windows.Forms.Keys.V
                Return my按鍵定義.KEYBOARD_V_AND_V
            Case Windows.Forms.Keys.W
                Return my按鍵定義.KEYBOARD_W_AND_W
            Case Windows.Forms.Keys.X
                Return my按鍵定義.KEYBOARD_X_AND_X
            Case Windows.Forms.Keys.Y
                Return my按鍵定義.KEYBOARD_Y_AND_Y
            Case Windows.Forms.Keys.Z
                Return my按鍵定義.KEYBOARD_Z_AND_Z
            Case Windows.Forms.Keys.NumPad0
                Return my按鍵定義.KEYPAD_0_AND_INSERT
            Case Windows.Forms.Keys.NumPad1
                Return my按鍵定義.KEYPAD_1_AND_END
            Case Windows.Forms.Keys.NumPad2
                Return my按鍵定義.KEYPAD_2_AND_DOWN_ARROW
            Case Windows.Forms.Keys.NumPad3
                Return my按鍵定義.KEYPAD_3_AND_PAGE_DOWN
            Case Windows.Forms.Keys.NumPad4
                Return my按鍵定義.KEYPAD_4_AND_LEFT_ARROW
            Case Windows.Forms.Keys.NumPad5
                Return my按鍵定義.KEYPAD_5
            Case Windows.Forms.Keys.NumPad6
                Return my按鍵定義.KEYPAD_6_AND_RIGHT_ARROW
            Case Windows.Forms.Keys.NumPad7
                Return my按鍵定義.KEYPAD_7_AND_HOME
            Case Windows.Forms.Keys.NumPad8
                Return my按鍵定義.KEYPAD_8_AND_UP_ARROW
            Case Windows.Forms.Keys.NumPad9
                Return my按鍵定義.KEYPAD_9_AND_PAGE_UP
            Case Windows.Forms.Keys.D0
                Return my按鍵定義.KEYBOARD_0_AND_RIGHT_PAREN
            Case Windows.Forms.Keys.D1
                Return my按鍵定義.KEYBOARD_1_AND_EXCLAMATION_POINT
            Case Windows.Forms.Keys.D2
                Return my按鍵定義.KEYBOARD_2_AND_AT
            Case Windows.Forms.Keys.D3
                Return my按鍵定義.KEYBOARD_3_AND_POUND
            Case Windows.Forms.Keys.D4
                Return my按鍵定義.KEYBOARD_4_AND_DOLLAR
            Case Windows.Forms.Keys.D5
                Return my按鍵定義.KEYBOARD_5_AND_PERCENT
            Case Windows.Forms.Keys.D6
                Return my按鍵定義.KEYBOARD_6_AND_CARAT
            Case Windows.Forms.Keys.D7
                Return my按鍵定義.KEYBOARD_7_AND_AMPERSAND
            Case Windows.Forms.Keys.D8
                Return my按鍵定義.KEYBOARD_8_AND_ASTERISK
            Case Windows.Forms.Keys.D9
                Return my按鍵定義.KEYBOARD_9_AND_LEFT_PAREN
            Case Windows.Forms.Keys.Up
                Return my按鍵定義.KEYBOARD_UPARROW
            Case Windows.Forms.Keys.Down
                Return my按鍵定義.KEYBOARD_DOWNARROW
            Case Windows.Forms.Keys.Left
                Return my按鍵定義.KEYBOARD_LEFTARROW
            Case Windows.Forms.Keys.Right
                Return my按鍵定義.KEYBOARD_RIGHTARROW
            Case Windows.Forms.Keys.Insert
                Return my按鍵定義.KEYBOARD_INSERT
            Case Windows.Forms.Keys.Delete
                Return my按鍵定義.KEYBOARD_DELETE_FORWARD
            Case Windows.Forms.Keys.Home
                Return my按鍵定義.KEYBOARD_HOME
            Case Windows.Forms.Keys.End
                Return my按鍵定義.KEYBOARD_END
            Case Windows.Forms.Keys.PageUp
                Return my按鍵定義.KEYBOARD_PAGE_UP
            Case Windows.Forms.Keys.PageDown
                Return my按鍵定義.KEYBOARD_PAGE_DOWN
            Case Windows.Forms.Keys.Escape
                Return my按鍵定義.KEYBOARD_ESCAPE
            Case Windows.Forms.Keys.F1
                Return my按鍵定義.KEYBOARD_F1
            Case Windows.Forms.Keys.F2
                Return my按鍵定義.KEYBOARD_F2
            Case Windows.Forms.Keys.F3
                Return my按鍵定義.KEYBOARD_F3
            Case Windows.Forms.Keys.F4
                Return my按鍵定義.KEYBOARD_F4
            Case Windows.Forms.Keys.F5
                Return my按鍵定義.KEYBOARD_F5
            Case Windows.Forms.Keys.F6
                Return my按鍵定義.KEYBOARD_F6
            Case Windows.Forms.Keys.F7
                Return my按鍵定義.KEYBOARD_F7
            Case Windows.Forms.Keys.F8
                Return my按鍵定義.KEYBOARD_F8
            Case Windows.Forms.Keys.F9
                Return my按鍵定義.KEYBOARD_F9
            Case Windows.Forms.Keys.F10
                Return my按鍵定義.KEYBOARD_F10
            Case Windows.Forms.Keys.F11
                Return my按鍵定義.KEYBOARD_F11
            Case Windows.Forms.Keys.F12
                Return my按鍵定義.KEYBOARD_F12
            Case Windows.Forms.Keys.Oemtilde
                Return my按鍵定義.KEYBOARD_GRAVE_ACCENT_AND_TILDE
            Case Windows.Forms.Keys.Tab
                Return my按鍵定義.KEYBOARD_TAB
            Case Windows.Forms.Keys.CapsLock
                Return my按鍵定義.KEYBOARD_CAPS_LOCK
            Case Windows.Forms.Keys.LWin
                Return my按鍵定義.KEYBOARD_LEFT_GUI
            Case Windows.Forms.Keys.Space
                Return my按鍵定義.KEYBOARD_SPACEBAR
            Case Windows.Forms.Keys.OemMinus
                Return my按鍵定義.KEYBOARD_MINUS_AND_UNDERSCORE
            Case Windows.Forms.Keys.Oemplus
                Return my按鍵定義.KEYBOARD_EQUALS_AND_PLUS
            Case Windows.Forms.Keys.OemPipe
                Return my按鍵定義.KEYBOARD_BACKSLASH_AND_PIPE
            ' Backspace maps to KEYBOARD_DELETE, which is HID usage 0x2A; the Delete key uses
            ' KEYBOARD_DELETE_FORWARD instead.
            Case Windows.Forms.Keys.Back
                Return my按鍵定義.KEYBOARD_DELETE
            Case Windows.Forms.Keys.Enter
                Return my按鍵定義.KEYBOARD_ENTER
            Case Windows.Forms.Keys.OemOpenBrackets
                Return my按鍵定義.KEYBOARD_LEFT_BRACKET_AND_LEFT_CURLY_BRACE
            Case Windows.Forms.Keys.OemCloseBrackets
                Return my按鍵定義.KEYBOARD_RIGHT_BRACKET_AND_RIGHT_CURLY_BRACE
            Case Windows.Forms.Keys.OemSemicolon
                Return my按鍵定義.KEYBOARD_SEMICOLON_AND_COLON
            Case Windows.Forms.Keys.OemQuotes
                Return my按鍵定義.KEYBOARD_QUOTE_AND_DOUBLEQUOTE
            Case Windows.Forms.Keys.Oemcomma
                Return my按鍵定義.KEYBOARD_COMMA_AND_LESS_THAN
            Case Windows.Forms.Keys.OemPeriod
                Return my按鍵定義.KEYBOARD_PERIOD_AND_GREATER_THAN
            Case Windows.Forms.Keys.OemQuestion
                Return my按鍵定義.KEYBOARD_SLASH_AND_QUESTION_MARK
            Case Windows.Forms.Keys.PrintScreen
                Return my按鍵定義.KEYBOARD_PRINTSCREEN
            Case Windows.Forms.Keys.Scroll
                Return my按鍵定義.KEYBOARD_SCROLL_LOCK
            Case Windows.Forms.Keys.Pause
                Return my按鍵定義.KEYBOARD_PAUSE
            Case Windows.Forms.Keys.VolumeDown
                Return my按鍵定義.KEYBOARD_VOLUME_DOWN
            Case Windows.Forms.Keys.VolumeUp
                Return my按鍵定義.KEYBOARD_VOLUME_UP
            Case Windows.Forms.Keys.NumLock
                Return my按鍵定義.KEYPAD_NUM_LOCK_AND_CLEAR
            Case Windows.Forms.Keys.Divide
                Return my按鍵定義.KEYPAD_DIVIDE
            Case Windows.Forms.Keys.Multiply
                Return my按鍵定義.KEYPAD_MULTIPLY
            Case Windows.Forms.Keys.Subtract
                Return my按鍵定義.KEYPAD_SUBTRACT
            Case Windows.Forms.Keys.Add
                Return my按鍵定義.KEYPAD_ADD
            Case Windows.Forms.Keys.Decimal
                Return my按鍵定義.KEYPAD_PERIOD_AND_DELETE


            ' The empty cases from here on match but set nothing, so control leaves the Select and
            ' reaches the 165 return, the same result as an unlisted key. This includes F13 to F24
            ' and the separate left and right Shift, Control and Alt keys, even though my按鍵定義 has
            ' codes for them.
            Case Windows.Forms.Keys.LineFeed
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back
            Case Windows.Forms.Keys.Clear
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back
            Case Windows.Forms.Keys.ShiftKey
            Case Windows.Forms.Keys.ControlKey
            Case Windows.Forms.Keys.Menu
            Case Windows.Forms.Keys.KanaMode
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.ShiftKey
            Case Windows.Forms.Keys.JunjaMode
            Case Windows.Forms.Keys.FinalMode
            Case Windows.Forms.Keys.HanjaMode
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey
            Case Windows.Forms.Keys.IMEConvert
            Case Windows.Forms.Keys.IMENonconvert
            Case Windows.Forms.Keys.IMEAccept
            Case Windows.Forms.Keys.IMEModeChange
            Case Windows.Forms.Keys.Select
            Case Windows.Forms.Keys.Print
            Case Windows.Forms.Keys.Execute
            Case Windows.Forms.Keys.Help
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space
            Case Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space
            Case CType(64, Windows.Forms.Keys)
            Case Windows.Forms.Keys.RWin
            Case Windows.Forms.Keys.Apps
            Case Windows.Forms.Keys.IMEAccept Or Windows.Forms.Keys.B
            Case Windows.Forms.Keys.Sleep
            Case Windows.Forms.Keys.Separator
            Case Windows.Forms.Keys.F13
            Case Windows.Forms.Keys.F14
            Case Windows.Forms.Keys.F15
            Case Windows.Forms.Keys.F16
            Case Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.F18
            Case Windows.Forms.Keys.F19
            Case Windows.Forms.Keys.F20
            Case Windows.Forms.Keys.F21
            Case Windows.Forms.Keys.F22
            Case Windows.Forms.Keys.F23
            Case Windows.Forms.Keys.F24
            Case Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.MButton Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.RButton Or Windows.Forms.Keys.MButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LShiftKey
            Case Windows.Forms.Keys.RShiftKey
            Case Windows.Forms.Keys.LControlKey
            Case Windows.Forms.Keys.RControlKey
            Case Windows.Forms.Keys.LMenu
            Case Windows.Forms.Keys.RMenu
            Case Windows.Forms.Keys.BrowserBack
            Case Windows.Forms.Keys.BrowserForward
            Case Windows.Forms.Keys.BrowserRefresh
            Case Windows.Forms.Keys.BrowserStop
            Case Windows.Forms.Keys.BrowserSearch
            Case Windows.Forms.Keys.BrowserFavorites
            Case Windows.Forms.Keys.BrowserHome
            Case Windows.Forms.Keys.VolumeMute
            Case Windows.Forms.Keys.MediaNextTrack
            Case Windows.Forms.Keys.MediaPreviousTrack
            Case Windows.Forms.Keys.MediaStop
            Case Windows.Forms.Keys.MediaPlayPause
            Case Windows.Forms.Keys.LaunchMail
            Case Windows.Forms.Keys.SelectMedia
            Case Windows.Forms.Keys.LaunchApplication1
            Case Windows.Forms.Keys.LaunchApplication2
            Case Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space Or Windows.Forms.Keys.F17
            Case Windows.Forms.Keys.LButton Or Windows.Forms.Keys.Back Or Windows.Forms.Keys.ShiftKey Or Windows.Forms.Keys.Space Or Windows.Forms.Keys.F17

        End Select
        ' Reached by every key that has no Return above.
        Return 165 'MACRO_NOT_DEFIND
    End Function
    ''' <summary>
    ''' Gives the display text for a device code. Letters and named keys use short names, mostly the
    ''' WinForms Keys names (D0 to D9 for the top digits, NumPad0 to NumPad9 for the keypad).
    ''' Punctuation uses the character itself, and mouse codes use their enum names. The text is not
    ''' unique: "/" stands for both the slash key and keypad divide, and "-" and "." are shared the
    ''' same way, so a key must be identified by its code, not its text.
    ''' </summary>
    Public Function 查詢代碼對應的按鍵文字(ByVal key As my按鍵定義) As String
        ' Starts empty, so any code without a case, including 0 and 165, returns an empty string.
        Dim 按鍵Str As String = ""

        Select Case key
            Case my按鍵定義.KEYBOARD_A_AND_A
                按鍵Str = "A"
            Case my按鍵定義.KEYBOARD_B_AND_B
                按鍵Str = "B"
            Case my按鍵定義.KEYBOARD_C_AND_C
                按鍵Str = "C"
            Case my按鍵定義.KEYBOARD_D_AND_D
                按鍵Str = "D"
            Case my按鍵定義.KEYBOARD_E_AND_E
                按鍵Str = "E"
            Case my按鍵定義.KEYBOARD_F_AND_F
                按鍵Str = "F"
            Case my按鍵定義.KEYBOARD_G_AND_G
                按鍵Str = "G"
            Case my按鍵定義.KEYBOARD_H_AND_H
                按鍵Str = "H"
            Case my按鍵定義.KEYBOARD_I_AND_I
                按鍵Str = "I"
            Case my按鍵定義.KEYBOARD_J_AND_J
                按鍵Str = "J"
            Case my按鍵定義.KEYBOARD_K_AND_K
                按鍵Str = "K"
            Case my按鍵定義.KEYBOARD_L_AND_L
                按鍵Str = "L"
            Case my按鍵定義.KEYBOARD_M_AND_M
                按鍵Str = "M"
            Case my按鍵定義.KEYBOARD_N_AND_N
                按鍵Str = "N"
            Case my按鍵定義.KEYBOARD_O_AND_O
                按鍵Str = "O"
            Case my按鍵定義.KEYBOARD_P_AND_P
                按鍵Str = "P"
            Case my按鍵定義.KEYBOARD_Q_AND_Q
                按鍵Str = "Q"
            Case my按鍵定義.KEYBOARD_R_AND_R
                按鍵Str = "R"
            Case my按鍵定義.KEYBOARD_S_AND_S
                按鍵Str = "S"
            Case my按鍵定義.KEYBOARD_T_AND_T
                按鍵Str = "T"
            Case my按鍵定義.KEYBOARD_U_AND_U
                按鍵Str = "U"
            Case my按鍵定義.KEYBOARD_V_AND_V
                按鍵Str = "V"
            Case my按鍵定義.KEYBOARD_W_AND_W
                按鍵Str = "W"
            Case my按鍵定義.KEYBOARD_X_AND_X
                按鍵Str = "X"
            Case my按鍵定義.KEYBOARD_Y_AND_Y
                按鍵Str = "Y"
            Case my按鍵定義.KEYBOARD_Z_AND_Z
                按鍵Str = "Z"
            Case my按鍵定義.KEYPAD_0_AND_INSERT
                按鍵Str = "NumPad0"
            Case my按鍵定義.KEYPAD_1_AND_END
                按鍵Str = "NumPad1"
            Case my按鍵定義.KEYPAD_2_AND_DOWN_ARROW
                按鍵Str = "NumPad2"
            Case my按鍵定義.KEYPAD_3_AND_PAGE_DOWN
                按鍵Str = "NumPad3"
            Case my按鍵定義.KEYPAD_4_AND_LEFT_ARROW
                按鍵Str = "NumPad4"
            Case my按鍵定義.KEYPAD_5
                按鍵Str = "NumPad5"
            Case my按鍵定義.KEYPAD_6_AND_RIGHT_ARROW
                按鍵Str = "NumPad6"
            Case my按鍵定義.KEYPAD_7_AND_HOME
                按鍵Str = "NumPad7"
            Case my按鍵定義.KEYPAD_8_AND_UP_ARROW
                按鍵Str = "NumPad8"
            Case my按鍵定義.KEYPAD_9_AND_PAGE_UP
                按鍵Str = "NumPad9"
            Case my按鍵定義.KEYBOARD_0_AND_RIGHT_PAREN
                按鍵Str = "D0"
            Case my按鍵定義.KEYBOARD_1_AND_EXCLAMATION_POINT
                按鍵Str = "D1"
            Case my按鍵定義.KEYBOARD_2_AND_AT
                按鍵Str = "D2"
            Case my按鍵定義.KEYBOARD_3_AND_POUND
                按鍵Str = "D3"
            Case my按鍵定義.KEYBOARD_4_AND_DOLLAR
                按鍵Str = "D4"
            Case my按鍵定義.KEYBOARD_5_AND_PERCENT
                按鍵Str = "D5"
            Case my按鍵定義.KEYBOARD_6_AND_CARAT
                按鍵Str = "D6"
            Case my按鍵定義.KEYBOARD_7_AND_AMPERSAND
                按鍵Str = "D7"
            Case my按鍵定義.KEYBOARD_8_AND_ASTERISK
                按鍵Str = "D8"
            Case my按鍵定義.KEYBOARD_9_AND_LEFT_PAREN
                按鍵Str = "D9"
            Case my按鍵定義.KEYBOARD_UPARROW
                按鍵Str = "Up"
            Case my按鍵定義.KEYBOARD_DOWNARROW
                按鍵Str = "Down"
            Case my按鍵定義.KEYBOARD_LEFTARROW
                按鍵Str = "Left"
            Case my按鍵定義.KEYBOARD_RIGHTARROW
                按鍵Str = "Right"
            Case my按鍵定義.KEYBOARD_INSERT
                按鍵Str = "Insert"
            Case my按鍵定義.KEYBOARD_DELETE_FORWARD
                按鍵Str = "Delete"
            Case my按鍵定義.KEYBOARD_HOME
                按鍵Str = "Home"
            Case my按鍵定義.KEYBOARD_END
                按鍵Str = "End"
            Case my按鍵定義.KEYBOARD_PAGE_UP
                按鍵Str = "PageUp"
            Case my按鍵定義.KEYBOARD_PAGE_DOWN
                按鍵Str = "PageDown"
            Case my按鍵定義.KEYBOARD_ESCAPE
                按鍵Str = "ESCAPE"
            Case my按鍵定義.KEYBOARD_F1
                按鍵Str = "F1"
            Case my按鍵定義.KEYBOARD_F2
                按鍵Str = "F2"
            Case my按鍵定義.KEYBOARD_F3
                按鍵Str = "F3"
            Case my按鍵定義.KEYBOARD_F4
                按鍵Str = "F4"
            Case my按鍵定義.KEYBOARD_F5
                按鍵Str = "F5"
            Case my按鍵定義.KEYBOARD_F6
                按鍵Str = "F6"
            Case my按鍵定義.KEYBOARD_F7
                按鍵Str = "F7"
            Case my按鍵定義.KEYBOARD_F8
                按鍵Str = "F8"
            Case my按鍵定義.KEYBOARD_F9
                按鍵Str = "F9"
            Case my按鍵定義.KEYBOARD_F10
                按鍵Str = "F10"
            Case my按鍵定義.KEYBOARD_F11
                按鍵Str = "F11"
            Case my按鍵定義.KEYBOARD_F12
                按鍵Str = "F12"
            Case my按鍵定義.KEYBOARD_GRAVE_ACCENT_AND_TILDE
                按鍵Str = "Oemtilde"
            Case my按鍵定義.KEYBOARD_TAB
                按鍵Str = "Tab"
            Case my按鍵定義.KEYBOARD_CAPS_LOCK
                按鍵Str = "CapsLock"
            Case my按鍵定義.KEYBOARD_LEFT_GUI
                按鍵Str = "LWin"
            ' Left Shift, Control and Alt, and the right-hand versions further down, have text
            ' here even though 轉換key returns 165 for those keys. These codes can still arrive from
            ' a profile file.
            Case my按鍵定義.KEYBOARD_LEFT_SHIFT
                按鍵Str = "LShiftKey"
            Case my按鍵定義.KEYBOARD_LEFT_CONTROL
                按鍵Str = "LControlKey"
            Case my按鍵定義.KEYBOARD_LEFT_ALT
                按鍵Str = "LAlt"
            Case my按鍵定義.KEYBOARD_SPACEBAR
                按鍵Str = "Space"
            Case my按鍵定義.KEYBOARD_MINUS_AND_UNDERSCORE
                按鍵Str = "-"
            Case my按鍵定義.KEYBOARD_EQUALS_AND_PLUS
                按鍵Str = "="
            Case my按鍵定義.KEYBOARD_BACKSLASH_AND_PIPE
                按鍵Str = "\"
            Case my按鍵定義.KEYBOARD_DELETE
                按鍵Str = "Back"
            Case my按鍵定義.KEYBOARD_ENTER
                按鍵Str = "Enter"
            Case my按鍵定義.KEYBOARD_LEFT_BRACKET_AND_LEFT_CURLY_BRACE
                按鍵Str = "["
            Case my按鍵定義.KEYBOARD_RIGHT_BRACKET_AND_RIGHT_CURLY_BRACE
                按鍵Str = "]"
            Case my按鍵定義.KEYBOARD_SEMICOLON_AND_COLON
                按鍵Str = ";"
            Case my按鍵定義.KEYBOARD_QUOTE_AND_DOUBLEQUOTE
                按鍵Str = "'"
            Case my按鍵定義.KEYBOARD_COMMA_AND_LESS_THAN
                按鍵Str = ","
            Case my按鍵定義.KEYBOARD_PERIOD_AND_GREATER_THAN
                按鍵Str = "."
            Case my按鍵定義.KEYBOARD_SLASH_AND_QUESTION_MARK
                按鍵Str = "/"
            Case my按鍵定義.KEYBOARD_RIGHT_GUI
                按鍵Str = "RWin"
            Case my按鍵定義.KEYBOARD_APPLICATION
                按鍵Str = "RMenu"
            Case my按鍵定義.KEYBOARD_RIGHT_SHIFT
                按鍵Str = "RShiftKey"
            Case my按鍵定義.KEYBOARD_RIGHT_CONTROL
                按鍵Str = "RControlKey"
            Case my按鍵定義.KEYBOARD_RIGHT_ALT
                按鍵Str = "RAlt"
            Case my按鍵定義.KEYBOARD_PRINTSCREEN
                按鍵Str = "PrintScreen"
            Case my按鍵定義.KEYBOARD_SCROLL_LOCK
                按鍵Str = "Scroll"
            Case my按鍵定義.KEYBOARD_PAUSE
                按鍵Str = "Pause"
            Case my按鍵定義.KEYPAD_NUM_LOCK_AND_CLEAR
                按鍵Str = "NumLock"
            Case my按鍵定義.KEYPAD_DIVIDE
                按鍵Str = "/"
            Case my按鍵定義.KEYPAD_MULTIPLY
                按鍵Str = "*"
            Case my按鍵定義.KEYPAD_SUBTRACT
                按鍵Str = "-"
            Case my按鍵定義.KEYPAD_ADD
                按鍵Str = "+"
            Case my按鍵定義.KEYPAD_PERIOD_AND_DELETE
                按鍵Str = "."
            Case my按鍵定義.MOUSE_LEFT
                按鍵Str = "MOUSE_LEFT"
            Case my按鍵定義.MOUSE_RIGHT
                按鍵Str = "MOUSE_RIGHT"
            Case my按鍵定義.MOUSE_MIDDLE
                按鍵Str = "MOUSE_MIDDLE"
            ' These three codes match cases with no body, so they return the empty starting text
            ' like any unlisted code.
            Case my按鍵定義.KEYBOARD_NON_US_POUND_AND_TILDE
            Case my按鍵定義.KEYPAD_ENTER
            Case my按鍵定義.KEYBOARD_NON_US_BACKSLASH_AND_PIPE

        End Select
        Return 按鍵Str
    End Function
End Module
