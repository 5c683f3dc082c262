' Declares the per-instance state of a Windows Forms window: a serial port and a port-name string,
' several Bitmap fields declared alongside Graphics fields, many Image fields, timestamps, drag
' and hover flags, integer counters and per-slot keyboard records. Because the class is Partial,
' every other part of FrmMain shares these fields and can read or change them. Each field starts
' at its type default until assigned: Nothing for objects and arrays, False for Boolean, 0 for
' numbers, Date.MinValue for Date and (0, 0) for Point.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A SerialPort implements IDisposable and keeps an operating-system handle while open, so
    ''' assigning a new instance to this field does not close or release the previous one.
    ''' </summary>
    Private SP裝置 As System.IO.Ports.SerialPort
    ''' <summary>
    ''' An unassigned Date holds Date.MinValue, so an elapsed time measured from one of these fields
    ''' before it is first set comes out as roughly two thousand years rather than zero.
    ''' </summary>
    Private 上次無線斷線 As Date
    Private COMPort As String
    ''' <summary>
    ''' Drawing.Point is a structure, so these fields are copied by value on assignment and can
    ''' never be Nothing.
    ''' </summary>
    Private 頁籤起始位置 As Drawing.Point
    Private 開始移動視窗 As Boolean
    Private 視窗起點 As Drawing.Point
    Private 上次座標 As Drawing.Point
    Private bmpButtonBG As Drawing.Bitmap
    Private bmpButton As Drawing.Bitmap
    ''' <summary>
    ''' Graphics and Bitmap both implement IDisposable and hold GDI+ resources, so reassigning one
    ''' of these fields releases nothing by itself; the old object stays alive until it is disposed
    ''' or collected.
    ''' </summary>
    Private Gbutton As Drawing.Graphics
    Private Button上次繪製時間 As Date
    Private 是否最小化 As Boolean
    Private is開始拖動顏色 As Boolean
    Private bmp調色盤圖片 As Drawing.Bitmap
    Private bmp調色盤 As Drawing.Bitmap
    Private G調色盤 As Drawing.Graphics
    Private BMP1 As Drawing.Bitmap
    Private BMP2 As Drawing.Bitmap
    Private BMP3 As Drawing.Bitmap
    Private G1 As Drawing.Graphics
    Private G2 As Drawing.Graphics
    Private G3 As Drawing.Graphics
    Private BMP亮度速度 As Drawing.Bitmap
    Private G亮度速度 As Drawing.Graphics
    Private is開始拖動亮度 As Boolean
    Private is開始拖動速度 As Boolean
    Private 上次拖動亮度速度時間 As Date
    Private BMP挑選顏色 As Drawing.Bitmap
    Private G挑選顏色 As Drawing.Graphics
    Private bmp巨集列表 As Drawing.Bitmap
    Private G巨集列表 As Drawing.Graphics
    ''' <summary>
    ''' This field is typed as Image rather than Bitmap, so any Image subclass can be stored here,
    ''' but members that exist only on Bitmap need a cast.
    ''' </summary>
    Private img左邊面板 As Drawing.Image
    Private bmp巨集內容 As Drawing.Bitmap
    Private G巨集內容 As Drawing.Graphics
    Private 是否滑鼠事件 As Boolean
    ''' <summary>
    ''' Both byte arrays start as Nothing, so reading Length or indexing either one before it is
    ''' assigned raises NullReferenceException.
    ''' </summary>
    Private 訊息樣板 As Byte()
    Private 空的訊息樣板 As Byte()
    Private 目前執行狀態 As Module1.my狀態
    Private 啟動機器切換時的呼吸效果 As Boolean
    Private 呼吸效果啟動時間 As Date
    Private 上次按下apply時間 As Date
    Private 卷軸 As Module1.my卷軸
    Private 每行高度 As Integer
    Private 是否點選卷軸 As Boolean
    Private 上次卷軸點選座標 As Integer
    Private 上次滾輪座標 As Integer
    Private 滑鼠所在項目 As Integer
    Private 滑鼠在新增按鈕 As Integer
    Private 滑鼠所在項目上次繪製時間 As Date
    Private 目前按下的profile位置 As Integer
    Private 滑鼠所在巨集項目 As Integer
    ''' <summary>
    ''' The Image fields below come in groups whose names differ only by a suffix such as _nor,
    ''' _over, _press or _focus, with one Image per variant.
    ''' </summary>
    Private btn_info_nor As Drawing.Image
    Private btn_info_over As Drawing.Image
    Private btn_info_press As Drawing.Image
    Private btn_mini_nor As Drawing.Image
    Private btn_mini_over As Drawing.Image
    Private btn_mini_press As Drawing.Image
    Private btn_close_nor As Drawing.Image
    Private btn_close_over As Drawing.Image
    Private btn_close_press As Drawing.Image
    Private btn_export_nor As Drawing.Image
    Private btn_export_over As Drawing.Image
    Private btn_export_press As Drawing.Image
    Private btn_edit_nor As Drawing.Image
    Private btn_edit_over As Drawing.Image
    Private btn_edit_press As Drawing.Image
    Private btn_delete_nor As Drawing.Image
    Private btn_delete_over As Drawing.Image
    Private btn_delete_press As Drawing.Image
    Private btn_tab_focus As Drawing.Image
    Private btn_tab_nor As Drawing.Image
    Private btn_tab_over As Drawing.Image
    Private btn_tab_press As Drawing.Image
    Private imgBtn普通 As Drawing.Image
    Private imgBtn經過 As Drawing.Image
    Private imgBtn按下 As Drawing.Image
    Private imgBtn禁用 As Drawing.Image
    Private imgBtn錄製普通 As Drawing.Image
    Private imgBtn錄製經過 As Drawing.Image
    Private imgBtn錄製按下 As Drawing.Image
    Private imgBtn錄製禁用 As Drawing.Image
    Private imgBtn錄製停止普通 As Drawing.Image
    Private imgBtn錄製停止經過 As Drawing.Image
    Private imgBtn錄製停止按下 As Drawing.Image
    Private img巨集按鈕選定 As Drawing.Image
    Private img巨集按鈕普通 As Drawing.Image
    Private img巨集按鈕經過 As Drawing.Image
    Private img巨集按鈕按下 As Drawing.Image
    Private imgAddprofile普通 As Drawing.Image
    Private imgAddprofile經過 As Drawing.Image
    Private imgAddprofile按下 As Drawing.Image
    Private imgProfile選定 As Drawing.Image
    Private imgProfile普通 As Drawing.Image
    Private imgProfile經過 As Drawing.Image
    Private imgProfile按下 As Drawing.Image
    Private img_liberator_button As Drawing.Image
    Private img_liberator_light As Drawing.Image
    Private img_liberator_light2 As Drawing.Image
    Private img_liberator_light3 As Drawing.Image
    Private img_liberator_button1 As Drawing.Image
    Private img_liberator_light_color As Drawing.Image
    Private img_liberator_light_empty As Drawing.Image
    Private img_btn_lightmode_focus As Drawing.Image
    Private img_btn_lightmode_nor As Drawing.Image
    Private img_btn_lightmode_over As Drawing.Image
    Private img_btn_lightmode_press As Drawing.Image
    Private img_ic_monochrome As Drawing.Image
    Private img_ic_colorfulbreathing As Drawing.Image
    Private img_ic_colorfulstreamer As Drawing.Image
    Private img_lightAdj As Drawing.Image
    Private ic_connect As Drawing.Image
    Private icon_error As Drawing.Image
    Private slider_thumb As Drawing.Image
    Private slider_thumb_dis As Drawing.Image
    Private combobox_list_bg As Drawing.Image
    Private combobox_list_bg1 As Drawing.Image
    Private combobox_list_bg2 As Drawing.Image
    Private combobox_list_bg3 As Drawing.Image
    Private img_bg As Drawing.Image
    Private img_macro_bg As Drawing.Image
    Private img_macro_bg1 As Drawing.Image
    Private img_macro_list As Drawing.Image
    Private img_macro_word As Drawing.Image
    Private img_color As Drawing.Image
    Private img_macro_name_dis As Drawing.Image
    Private img_macro_focus As Drawing.Image
    Private img_macro_over As Drawing.Image
    Private img_macro_even As Drawing.Image
    Private btn_liberator_up_focus As Drawing.Image
    Private btn_liberator_up_nor As Drawing.Image
    Private btn_liberator_up_over As Drawing.Image
    Private btn_liberator_up_press As Drawing.Image
    Private btn_lierator_left_focus As Drawing.Image
    Private btn_lierator_left_nor As Drawing.Image
    Private btn_lierator_left_over As Drawing.Image
    Private btn_lierator_left_press As Drawing.Image
    Private btn_lierator_right_focus As Drawing.Image
    Private btn_lierator_right_nor As Drawing.Image
    Private btn_lierator_right_over As Drawing.Image
    Private btn_lierator_right_press As Drawing.Image
    Private btn_fresh_nor As Drawing.Image
    Private btn_fresh_over As Drawing.Image
    Private btn_fresh_press As Drawing.Image
    Private img_ic_delete As Drawing.Image
    Private pop_up_apply As Drawing.Image
    Private 錄製項目 As Integer
    Private 錄製步驟 As Integer
    ''' <summary>
    ''' Each of these four lines declares four fields at once: a Date, a Boolean, a KeyEventArgs and
    ''' an Int16. The Int16 counter tops out at 32767, and with Visual Basic's default overflow
    ''' checking, incrementing past that raises OverflowException. KeyEventArgs is a class, so each
    ''' e field holds a reference to an event object, not a copy.
    ''' </summary>
    Private 上次按下時間1 As Date, 上次按下時間1事件 As Boolean, e1 As KeyEventArgs, 按下次數1 As Int16
    Private 上次按下時間2 As Date, 上次按下時間2事件 As Boolean, e2 As KeyEventArgs, 按下次數2 As Int16
    Private 上次按下時間3 As Date, 上次按下時間3事件 As Boolean, e3 As KeyEventArgs, 按下次數3 As Int16
    Private 上次按下時間4 As Date, 上次按下時間4事件 As Boolean, e4 As KeyEventArgs, 按下次數4 As Int16
    ''' <summary>
    ''' Unlike the four lines above, this line pairs its Date and Boolean with two standalone
    ''' Boolean flags instead of a KeyEventArgs and a counter.
    ''' </summary>
    Private 上次跳開時間 As Date, 上次跳開時間事件 As Boolean, e2Flag As Boolean, e3Flag As Boolean
    Private 對話方塊標題 As String
    Private 開始錄製 As Integer
    Private 上次滑鼠所在巨集項目 As Integer
    Private 選定巨集項目 As Integer
    Private 錄製已達上限 As Integer
    ''' <summary>
    ''' Msg is the only Public field, so code outside FrmMain can read and overwrite it directly.
    ''' </summary>
    Public Msg As String
    Private 機台 As Integer
    Private 機台comboboxflag As Integer
    Private 排序flag As Integer
    ''' <summary>
    ''' Dim at class level gives Private access, so these four fields are as private as the ones
    ''' declared with Private.
    ''' </summary>
    Dim 裝置數量 As Integer
    Dim 執行次數 As Integer
    Dim profile列表初次flag As Integer
    Dim profile列表Y值記錄 As Integer
    ''' <summary>
    ''' The field is typed as the IContainer interface, so through it only Add, Remove, Components
    ''' and Dispose are reachable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
End Class
