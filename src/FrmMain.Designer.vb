Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.btnEdit = New System.Windows.Forms.PictureBox()
        Me.txtProfile名稱 = New System.Windows.Forms.Label()
        Me.Panel按鈕 = New System.Windows.Forms.Panel()
        Me.btn按鍵Apply = New System.Windows.Forms.Label()
        Me.Macro_default_msg4 = New System.Windows.Forms.Label()
        Me.Macro_default_msg3 = New System.Windows.Forms.Label()
        Me.Macro_default_msg2 = New System.Windows.Forms.Label()
        Me.Macro_default_msg1 = New System.Windows.Forms.Label()
        Me.Macro_default = New System.Windows.Forms.PictureBox()
        Me.MacroMask = New System.Windows.Forms.PictureBox()
        Me.Tips = New System.Windows.Forms.Label()
        Me.img_pop_up_text = New System.Windows.Forms.Label()
        Me.img_pop_up = New System.Windows.Forms.PictureBox()
        Me.InputDetect = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btn巨集錄製 = New System.Windows.Forms.PictureBox()
        Me.txt輸入框 = New System.Windows.Forms.TextBox()
        Me.pic巨集輸入 = New System.Windows.Forms.PictureBox()
        Me.btn按鍵Clear = New System.Windows.Forms.Label()
        Me.Label_Step = New System.Windows.Forms.Label()
        Me.txt巨集名稱 = New System.Windows.Forms.TextBox()
        Me.btn巨集3 = New System.Windows.Forms.Label()
        Me.btn巨集2 = New System.Windows.Forms.Label()
        Me.btn巨集1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Pic按鈕產品照片 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn按鍵Previous = New System.Windows.Forms.Label()
        Me.Liberator3_profile = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btn問號 = New System.Windows.Forms.PictureBox()
        Me.btn底線 = New System.Windows.Forms.PictureBox()
        Me.btnX = New System.Windows.Forms.PictureBox()
        Me.btn按鈕 = New System.Windows.Forms.Label()
        Me.btn光線 = New System.Windows.Forms.Label()
        Me.Panel光線 = New System.Windows.Forms.Panel()
        Me.img_pop_up1 = New System.Windows.Forms.PictureBox()
        Me.img_pop_up_text1 = New System.Windows.Forms.Label()
        Me.btnLEDApply = New System.Windows.Forms.Label()
        Me.Light_default_msg5 = New System.Windows.Forms.Label()
        Me.Light_default_msg4 = New System.Windows.Forms.Label()
        Me.Light_default_msg3 = New System.Windows.Forms.Label()
        Me.Light_default_msg2 = New System.Windows.Forms.Label()
        Me.Light_default_msg1 = New System.Windows.Forms.Label()
        Me.light_default = New System.Windows.Forms.PictureBox()
        Me.LightMask = New System.Windows.Forms.PictureBox()
        Me.mask = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Pic光線產品照片 = New System.Windows.Forms.PictureBox()
        Me.btnLight3 = New System.Windows.Forms.Label()
        Me.btnLight2 = New System.Windows.Forms.Label()
        Me.btnLight1 = New System.Windows.Forms.Label()
        Me.pic亮度速度 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pic調色盤 = New System.Windows.Forms.PictureBox()
        Me.btn光線_Save = New System.Windows.Forms.Label()
        Me.btn光線_Default = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtcolor = New System.Windows.Forms.Label()
        Me.txtErrorMessage = New System.Windows.Forms.Label()
        Me.CB套用的profile = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.txtCom = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.btnAddprofile = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Link_status_msg = New System.Windows.Forms.Label()
        Me.btn_fresh = New System.Windows.Forms.PictureBox()
        Me.Liberator0_profile = New System.Windows.Forms.Label()
        Me.Liberator0 = New System.Windows.Forms.Label()
        Me.Liberator1_profile = New System.Windows.Forms.Label()
        Me.Liberator1 = New System.Windows.Forms.Label()
        Me.combobox_list_hover = New System.Windows.Forms.PictureBox()
        Me.Liberator4_profile = New System.Windows.Forms.Label()
        Me.Liberator2_profile = New System.Windows.Forms.Label()
        Me.Liberator4 = New System.Windows.Forms.Label()
        Me.Liberator3 = New System.Windows.Forms.Label()
        Me.Liberator2 = New System.Windows.Forms.Label()
        Me.Profile_combobox_drop = New System.Windows.Forms.PictureBox()
        Me.Profile_combobox = New System.Windows.Forms.PictureBox()
        Me.Link_status = New System.Windows.Forms.PictureBox()
        Me.btnDelete = New System.Windows.Forms.PictureBox()
        Me.btnConnect = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btnExport = New System.Windows.Forms.PictureBox()
        Me.ic_4P = New System.Windows.Forms.PictureBox()
        Me.ic_3P = New System.Windows.Forms.PictureBox()
        Me.ic_2P = New System.Windows.Forms.PictureBox()
        Me.ic_1P = New System.Windows.Forms.PictureBox()
        Me.PanelProfileList = New System.Windows.Forms.Panel()
        Me.Profile_rename = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.btnEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel按鈕.SuspendLayout()
        CType(Me.Macro_default, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MacroMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_pop_up, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn巨集錄製, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic巨集輸入, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic按鈕產品照片, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn問號, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn底線, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel光線.SuspendLayout()
        CType(Me.img_pop_up1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.light_default, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LightMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic光線產品照片, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic亮度速度, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic調色盤, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddprofile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.btn_fresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.combobox_list_hover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profile_combobox_drop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profile_combobox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Link_status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ic_4P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ic_3P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ic_2P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ic_1P, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProfileList.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.Location = New System.Drawing.Point(830, 141)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(45, 26)
        Me.btnEdit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnEdit.TabIndex = 8
        Me.btnEdit.TabStop = False
        '
        'txtProfile名稱
        '
        Me.txtProfile名稱.AutoSize = True
        Me.txtProfile名稱.BackColor = System.Drawing.Color.Transparent
        Me.txtProfile名稱.Font = New System.Drawing.Font("微軟正黑體", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtProfile名稱.ForeColor = System.Drawing.Color.White
        Me.txtProfile名稱.Location = New System.Drawing.Point(298, 144)
        Me.txtProfile名稱.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtProfile名稱.Name = "txtProfile名稱"
        Me.txtProfile名稱.Size = New System.Drawing.Size(144, 24)
        Me.txtProfile名稱.TabIndex = 0
        Me.txtProfile名稱.Text = "Cyberlink 2017"
        '
        'Panel按鈕
        '
        Me.Panel按鈕.BackColor = System.Drawing.Color.Transparent
        Me.Panel按鈕.BackgroundImage = CType(resources.GetObject("Panel按鈕.BackgroundImage"), System.Drawing.Image)
        Me.Panel按鈕.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel按鈕.Controls.Add(Me.btn按鍵Apply)
        Me.Panel按鈕.Controls.Add(Me.Macro_default_msg4)
        Me.Panel按鈕.Controls.Add(Me.Macro_default_msg3)
        Me.Panel按鈕.Controls.Add(Me.Macro_default_msg2)
        Me.Panel按鈕.Controls.Add(Me.Macro_default_msg1)
        Me.Panel按鈕.Controls.Add(Me.Macro_default)
        Me.Panel按鈕.Controls.Add(Me.MacroMask)
        Me.Panel按鈕.Controls.Add(Me.Tips)
        Me.Panel按鈕.Controls.Add(Me.img_pop_up_text)
        Me.Panel按鈕.Controls.Add(Me.img_pop_up)
        Me.Panel按鈕.Controls.Add(Me.InputDetect)
        Me.Panel按鈕.Controls.Add(Me.TextBox1)
        Me.Panel按鈕.Controls.Add(Me.Label16)
        Me.Panel按鈕.Controls.Add(Me.Label15)
        Me.Panel按鈕.Controls.Add(Me.Label14)
        Me.Panel按鈕.Controls.Add(Me.Label11)
        Me.Panel按鈕.Controls.Add(Me.Label9)
        Me.Panel按鈕.Controls.Add(Me.btn巨集錄製)
        Me.Panel按鈕.Controls.Add(Me.txt輸入框)
        Me.Panel按鈕.Controls.Add(Me.pic巨集輸入)
        Me.Panel按鈕.Controls.Add(Me.btn按鍵Clear)
        Me.Panel按鈕.Controls.Add(Me.Label_Step)
        Me.Panel按鈕.Controls.Add(Me.txt巨集名稱)
        Me.Panel按鈕.Controls.Add(Me.btn巨集3)
        Me.Panel按鈕.Controls.Add(Me.btn巨集2)
        Me.Panel按鈕.Controls.Add(Me.btn巨集1)
        Me.Panel按鈕.Controls.Add(Me.Label2)
        Me.Panel按鈕.Controls.Add(Me.Pic按鈕產品照片)
        Me.Panel按鈕.Controls.Add(Me.Label4)
        Me.Panel按鈕.Controls.Add(Me.btn按鍵Previous)
        Me.Panel按鈕.Location = New System.Drawing.Point(248, 189)
        Me.Panel按鈕.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel按鈕.Name = "Panel按鈕"
        Me.Panel按鈕.Size = New System.Drawing.Size(1202, 596)
        Me.Panel按鈕.TabIndex = 2
        '
        'btn按鍵Apply
        '
        Me.btn按鍵Apply.BackColor = System.Drawing.Color.Transparent
        Me.btn按鍵Apply.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn按鍵Apply.ForeColor = System.Drawing.Color.White
        Me.btn按鍵Apply.Image = CType(resources.GetObject("btn按鍵Apply.Image"), System.Drawing.Image)
        Me.btn按鍵Apply.Location = New System.Drawing.Point(1023, 517)
        Me.btn按鍵Apply.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn按鍵Apply.Name = "btn按鍵Apply"
        Me.btn按鍵Apply.Size = New System.Drawing.Size(120, 35)
        Me.btn按鍵Apply.TabIndex = 24
        Me.btn按鍵Apply.Text = "Apply"
        Me.btn按鍵Apply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Macro_default_msg4
        '
        Me.Macro_default_msg4.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Macro_default_msg4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Macro_default_msg4.Location = New System.Drawing.Point(251, 561)
        Me.Macro_default_msg4.Name = "Macro_default_msg4"
        Me.Macro_default_msg4.Size = New System.Drawing.Size(108, 24)
        Me.Macro_default_msg4.TabIndex = 43
        Me.Macro_default_msg4.Text = "If you want to create new macros, please add new profiles."
        Me.Macro_default_msg4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Macro_default_msg3
        '
        Me.Macro_default_msg3.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Macro_default_msg3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Macro_default_msg3.Location = New System.Drawing.Point(261, 533)
        Me.Macro_default_msg3.Name = "Macro_default_msg3"
        Me.Macro_default_msg3.Size = New System.Drawing.Size(108, 25)
        Me.Macro_default_msg3.TabIndex = 42
        Me.Macro_default_msg3.Text = "corresponds to mouse clicks which can't be modified."
        Me.Macro_default_msg3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Macro_default_msg2
        '
        Me.Macro_default_msg2.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Macro_default_msg2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Macro_default_msg2.Location = New System.Drawing.Point(146, 559)
        Me.Macro_default_msg2.Name = "Macro_default_msg2"
        Me.Macro_default_msg2.Size = New System.Drawing.Size(100, 26)
        Me.Macro_default_msg2.TabIndex = 41
        Me.Macro_default_msg2.Text = "The Default Profile of the liberator's buttons"
        Me.Macro_default_msg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Macro_default_msg1
        '
        Me.Macro_default_msg1.Font = New System.Drawing.Font("Segoe UI Semibold", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Macro_default_msg1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Macro_default_msg1.Location = New System.Drawing.Point(149, 536)
        Me.Macro_default_msg1.Name = "Macro_default_msg1"
        Me.Macro_default_msg1.Size = New System.Drawing.Size(68, 19)
        Me.Macro_default_msg1.TabIndex = 40
        Me.Macro_default_msg1.Text = "Default Macro Profile"
        Me.Macro_default_msg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Macro_default
        '
        Me.Macro_default.Image = CType(resources.GetObject("Macro_default.Image"), System.Drawing.Image)
        Me.Macro_default.Location = New System.Drawing.Point(81, 536)
        Me.Macro_default.Name = "Macro_default"
        Me.Macro_default.Size = New System.Drawing.Size(59, 32)
        Me.Macro_default.TabIndex = 39
        Me.Macro_default.TabStop = False
        '
        'MacroMask
        '
        Me.MacroMask.Location = New System.Drawing.Point(39, 536)
        Me.MacroMask.Name = "MacroMask"
        Me.MacroMask.Size = New System.Drawing.Size(36, 32)
        Me.MacroMask.TabIndex = 38
        Me.MacroMask.TabStop = False
        '
        'Tips
        '
        Me.Tips.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Tips.Font = New System.Drawing.Font("微軟正黑體", 9.75!)
        Me.Tips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Tips.Location = New System.Drawing.Point(1151, 191)
        Me.Tips.Name = "Tips"
        Me.Tips.Size = New System.Drawing.Size(40, 24)
        Me.Tips.TabIndex = 37
        Me.Tips.Text = "Tips"
        Me.Tips.Visible = False
        '
        'img_pop_up_text
        '
        Me.img_pop_up_text.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.img_pop_up_text.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.img_pop_up_text.ForeColor = System.Drawing.Color.White
        Me.img_pop_up_text.Location = New System.Drawing.Point(455, 519)
        Me.img_pop_up_text.Name = "img_pop_up_text"
        Me.img_pop_up_text.Size = New System.Drawing.Size(175, 23)
        Me.img_pop_up_text.TabIndex = 36
        Me.img_pop_up_text.Text = "Label3"
        Me.img_pop_up_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.img_pop_up_text.Visible = False
        '
        'img_pop_up
        '
        Me.img_pop_up.Image = CType(resources.GetObject("img_pop_up.Image"), System.Drawing.Image)
        Me.img_pop_up.Location = New System.Drawing.Point(447, 510)
        Me.img_pop_up.Name = "img_pop_up"
        Me.img_pop_up.Size = New System.Drawing.Size(193, 42)
        Me.img_pop_up.TabIndex = 35
        Me.img_pop_up.TabStop = False
        Me.img_pop_up.Visible = False
        '
        'InputDetect
        '
        Me.InputDetect.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.InputDetect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.InputDetect.Image = CType(resources.GetObject("InputDetect.Image"), System.Drawing.Image)
        Me.InputDetect.Location = New System.Drawing.Point(435, 282)
        Me.InputDetect.Name = "InputDetect"
        Me.InputDetect.Size = New System.Drawing.Size(197, 216)
        Me.InputDetect.TabIndex = 32
        Me.InputDetect.Text = "  Mouse Record Area"
        Me.InputDetect.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("新細明體", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.White
        Me.TextBox1.Location = New System.Drawing.Point(447, 600)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(44, 18)
        Me.TextBox1.TabIndex = 34
        Me.TextBox1.TabStop = False
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("微軟正黑體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(882, 165)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 17)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Duration"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("微軟正黑體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(957, 165)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 17)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "Execution"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("微軟正黑體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(1054, 165)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 17)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Delay"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("微軟正黑體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(742, 165)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 17)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Key"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("微軟正黑體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(749, 76)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 17)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Macro name"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn巨集錄製
        '
        Me.btn巨集錄製.Image = CType(resources.GetObject("btn巨集錄製.Image"), System.Drawing.Image)
        Me.btn巨集錄製.Location = New System.Drawing.Point(671, 62)
        Me.btn巨集錄製.Margin = New System.Windows.Forms.Padding(2)
        Me.btn巨集錄製.Name = "btn巨集錄製"
        Me.btn巨集錄製.Size = New System.Drawing.Size(67, 62)
        Me.btn巨集錄製.TabIndex = 27
        Me.btn巨集錄製.TabStop = False
        '
        'txt輸入框
        '
        Me.txt輸入框.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.txt輸入框.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt輸入框.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt輸入框.ForeColor = System.Drawing.Color.White
        Me.txt輸入框.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt輸入框.Location = New System.Drawing.Point(671, 563)
        Me.txt輸入框.Name = "txt輸入框"
        Me.txt輸入框.ShortcutsEnabled = False
        Me.txt輸入框.Size = New System.Drawing.Size(44, 22)
        Me.txt輸入框.TabIndex = 26
        Me.txt輸入框.TabStop = False
        Me.txt輸入框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt輸入框.Visible = False
        '
        'pic巨集輸入
        '
        Me.pic巨集輸入.Image = CType(resources.GetObject("pic巨集輸入.Image"), System.Drawing.Image)
        Me.pic巨集輸入.Location = New System.Drawing.Point(672, 191)
        Me.pic巨集輸入.Margin = New System.Windows.Forms.Padding(2)
        Me.pic巨集輸入.Name = "pic巨集輸入"
        Me.pic巨集輸入.Size = New System.Drawing.Size(474, 300)
        Me.pic巨集輸入.TabIndex = 26
        Me.pic巨集輸入.TabStop = False
        '
        'btn按鍵Clear
        '
        Me.btn按鍵Clear.BackColor = System.Drawing.Color.Transparent
        Me.btn按鍵Clear.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn按鍵Clear.ForeColor = System.Drawing.Color.White
        Me.btn按鍵Clear.Image = CType(resources.GetObject("btn按鍵Clear.Image"), System.Drawing.Image)
        Me.btn按鍵Clear.Location = New System.Drawing.Point(893, 517)
        Me.btn按鍵Clear.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn按鍵Clear.Name = "btn按鍵Clear"
        Me.btn按鍵Clear.Size = New System.Drawing.Size(120, 35)
        Me.btn按鍵Clear.TabIndex = 25
        Me.btn按鍵Clear.Text = "Clear"
        Me.btn按鍵Clear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Step
        '
        Me.Label_Step.AutoSize = True
        Me.Label_Step.BackColor = System.Drawing.Color.Transparent
        Me.Label_Step.Font = New System.Drawing.Font("微軟正黑體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label_Step.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label_Step.Location = New System.Drawing.Point(689, 165)
        Me.Label_Step.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_Step.Name = "Label_Step"
        Me.Label_Step.Size = New System.Drawing.Size(35, 17)
        Me.Label_Step.TabIndex = 19
        Me.Label_Step.Text = "Step"
        Me.Label_Step.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt巨集名稱
        '
        Me.txt巨集名稱.BackColor = System.Drawing.Color.Black
        Me.txt巨集名稱.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt巨集名稱.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.txt巨集名稱.ForeColor = System.Drawing.SystemColors.MenuBar
        Me.txt巨集名稱.Location = New System.Drawing.Point(749, 100)
        Me.txt巨集名稱.Margin = New System.Windows.Forms.Padding(2)
        Me.txt巨集名稱.Name = "txt巨集名稱"
        Me.txt巨集名稱.Size = New System.Drawing.Size(391, 25)
        Me.txt巨集名稱.TabIndex = 18
        '
        'btn巨集3
        '
        Me.btn巨集3.AutoEllipsis = True
        Me.btn巨集3.BackColor = System.Drawing.Color.Transparent
        Me.btn巨集3.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.btn巨集3.ForeColor = System.Drawing.Color.Silver
        Me.btn巨集3.Image = CType(resources.GetObject("btn巨集3.Image"), System.Drawing.Image)
        Me.btn巨集3.Location = New System.Drawing.Point(435, 228)
        Me.btn巨集3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn巨集3.Name = "btn巨集3"
        Me.btn巨集3.Size = New System.Drawing.Size(197, 44)
        Me.btn巨集3.TabIndex = 17
        Me.btn巨集3.Text = "  Middle/ Macro3"
        Me.btn巨集3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn巨集3.UseCompatibleTextRendering = True
        '
        'btn巨集2
        '
        Me.btn巨集2.AutoEllipsis = True
        Me.btn巨集2.BackColor = System.Drawing.Color.Transparent
        Me.btn巨集2.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.btn巨集2.ForeColor = System.Drawing.Color.Silver
        Me.btn巨集2.Image = CType(resources.GetObject("btn巨集2.Image"), System.Drawing.Image)
        Me.btn巨集2.Location = New System.Drawing.Point(435, 172)
        Me.btn巨集2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn巨集2.Name = "btn巨集2"
        Me.btn巨集2.Size = New System.Drawing.Size(197, 44)
        Me.btn巨集2.TabIndex = 16
        Me.btn巨集2.Text = "  Right   / Macro2"
        Me.btn巨集2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn巨集2.UseCompatibleTextRendering = True
        '
        'btn巨集1
        '
        Me.btn巨集1.AutoEllipsis = True
        Me.btn巨集1.BackColor = System.Drawing.Color.Transparent
        Me.btn巨集1.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.btn巨集1.ForeColor = System.Drawing.Color.Silver
        Me.btn巨集1.Image = CType(resources.GetObject("btn巨集1.Image"), System.Drawing.Image)
        Me.btn巨集1.Location = New System.Drawing.Point(435, 116)
        Me.btn巨集1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn巨集1.Name = "btn巨集1"
        Me.btn巨集1.Size = New System.Drawing.Size(197, 44)
        Me.btn巨集1.TabIndex = 15
        Me.btn巨集1.Text = "  Left      / Macro1"
        Me.btn巨集1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn巨集1.UseCompatibleTextRendering = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("微軟正黑體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(443, 77)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 24)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Buttons"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pic按鈕產品照片
        '
        Me.Pic按鈕產品照片.BackColor = System.Drawing.Color.Transparent
        Me.Pic按鈕產品照片.Image = CType(resources.GetObject("Pic按鈕產品照片.Image"), System.Drawing.Image)
        Me.Pic按鈕產品照片.Location = New System.Drawing.Point(39, 36)
        Me.Pic按鈕產品照片.Margin = New System.Windows.Forms.Padding(2)
        Me.Pic按鈕產品照片.Name = "Pic按鈕產品照片"
        Me.Pic按鈕產品照片.Size = New System.Drawing.Size(380, 495)
        Me.Pic按鈕產品照片.TabIndex = 9
        Me.Pic按鈕產品照片.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("微軟正黑體", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(12, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(669, 140)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(472, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "_____________________________________________________________________________________________"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn按鍵Previous
        '
        Me.btn按鍵Previous.BackColor = System.Drawing.Color.Transparent
        Me.btn按鍵Previous.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn按鍵Previous.ForeColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.btn按鍵Previous.Image = CType(resources.GetObject("btn按鍵Previous.Image"), System.Drawing.Image)
        Me.btn按鍵Previous.Location = New System.Drawing.Point(669, 517)
        Me.btn按鍵Previous.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn按鍵Previous.Name = "btn按鍵Previous"
        Me.btn按鍵Previous.Size = New System.Drawing.Size(120, 35)
        Me.btn按鍵Previous.TabIndex = 23
        Me.btn按鍵Previous.Text = "Previous"
        Me.btn按鍵Previous.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Liberator3_profile
        '
        Me.Liberator3_profile.AutoEllipsis = True
        Me.Liberator3_profile.BackColor = System.Drawing.Color.Transparent
        Me.Liberator3_profile.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.Liberator3_profile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Liberator3_profile.Location = New System.Drawing.Point(939, 151)
        Me.Liberator3_profile.Name = "Liberator3_profile"
        Me.Liberator3_profile.Size = New System.Drawing.Size(237, 33)
        Me.Liberator3_profile.TabIndex = 45
        Me.Liberator3_profile.Text = "3P"
        Me.Liberator3_profile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Liberator3_profile.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(448, 799)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(77, 208)
        Me.ListBox1.TabIndex = 15
        Me.ListBox1.Visible = False
        '
        'btn問號
        '
        Me.btn問號.BackColor = System.Drawing.Color.Transparent
        Me.btn問號.Image = CType(resources.GetObject("btn問號.Image"), System.Drawing.Image)
        Me.btn問號.Location = New System.Drawing.Point(1261, 45)
        Me.btn問號.Margin = New System.Windows.Forms.Padding(2)
        Me.btn問號.Name = "btn問號"
        Me.btn問號.Size = New System.Drawing.Size(32, 32)
        Me.btn問號.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btn問號.TabIndex = 4
        Me.btn問號.TabStop = False
        '
        'btn底線
        '
        Me.btn底線.BackColor = System.Drawing.Color.Transparent
        Me.btn底線.Image = CType(resources.GetObject("btn底線.Image"), System.Drawing.Image)
        Me.btn底線.Location = New System.Drawing.Point(1315, 45)
        Me.btn底線.Margin = New System.Windows.Forms.Padding(2)
        Me.btn底線.Name = "btn底線"
        Me.btn底線.Size = New System.Drawing.Size(32, 32)
        Me.btn底線.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btn底線.TabIndex = 5
        Me.btn底線.TabStop = False
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.Color.Transparent
        Me.btnX.Image = CType(resources.GetObject("btnX.Image"), System.Drawing.Image)
        Me.btnX.Location = New System.Drawing.Point(1369, 45)
        Me.btnX.Margin = New System.Windows.Forms.Padding(2)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(32, 32)
        Me.btnX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnX.TabIndex = 6
        Me.btnX.TabStop = False
        '
        'btn按鈕
        '
        Me.btn按鈕.BackColor = System.Drawing.Color.Transparent
        Me.btn按鈕.Font = New System.Drawing.Font("微軟正黑體", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn按鈕.ForeColor = System.Drawing.Color.Silver
        Me.btn按鈕.Image = CType(resources.GetObject("btn按鈕.Image"), System.Drawing.Image)
        Me.btn按鈕.Location = New System.Drawing.Point(967, 120)
        Me.btn按鈕.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn按鈕.Name = "btn按鈕"
        Me.btn按鈕.Size = New System.Drawing.Size(217, 69)
        Me.btn按鈕.TabIndex = 11
        Me.btn按鈕.Text = "Macro"
        Me.btn按鈕.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn光線
        '
        Me.btn光線.BackColor = System.Drawing.Color.Transparent
        Me.btn光線.Font = New System.Drawing.Font("微軟正黑體", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn光線.ForeColor = System.Drawing.Color.Silver
        Me.btn光線.Image = CType(resources.GetObject("btn光線.Image"), System.Drawing.Image)
        Me.btn光線.Location = New System.Drawing.Point(1184, 120)
        Me.btn光線.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn光線.Name = "btn光線"
        Me.btn光線.Size = New System.Drawing.Size(217, 69)
        Me.btn光線.TabIndex = 12
        Me.btn光線.Text = "Light"
        Me.btn光線.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel光線
        '
        Me.Panel光線.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.Panel光線.BackgroundImage = CType(resources.GetObject("Panel光線.BackgroundImage"), System.Drawing.Image)
        Me.Panel光線.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel光線.Controls.Add(Me.img_pop_up_text1)
        Me.Panel光線.Controls.Add(Me.img_pop_up1)
        Me.Panel光線.Controls.Add(Me.btnLEDApply)
        Me.Panel光線.Controls.Add(Me.Light_default_msg5)
        Me.Panel光線.Controls.Add(Me.Light_default_msg4)
        Me.Panel光線.Controls.Add(Me.Light_default_msg3)
        Me.Panel光線.Controls.Add(Me.Light_default_msg2)
        Me.Panel光線.Controls.Add(Me.Light_default_msg1)
        Me.Panel光線.Controls.Add(Me.light_default)
        Me.Panel光線.Controls.Add(Me.LightMask)
        Me.Panel光線.Controls.Add(Me.mask)
        Me.Panel光線.Controls.Add(Me.ListBox3)
        Me.Panel光線.Controls.Add(Me.Pic光線產品照片)
        Me.Panel光線.Controls.Add(Me.btnLight3)
        Me.Panel光線.Controls.Add(Me.btnLight2)
        Me.Panel光線.Controls.Add(Me.btnLight1)
        Me.Panel光線.Controls.Add(Me.pic亮度速度)
        Me.Panel光線.Controls.Add(Me.Label8)
        Me.Panel光線.Controls.Add(Me.pic調色盤)
        Me.Panel光線.Controls.Add(Me.btn光線_Save)
        Me.Panel光線.Controls.Add(Me.btn光線_Default)
        Me.Panel光線.Controls.Add(Me.Label7)
        Me.Panel光線.Controls.Add(Me.txtcolor)
        Me.Panel光線.Location = New System.Drawing.Point(300, 250)
        Me.Panel光線.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel光線.Name = "Panel光線"
        Me.Panel光線.Size = New System.Drawing.Size(1202, 596)
        Me.Panel光線.TabIndex = 13
        Me.Panel光線.Visible = False
        '
        'img_pop_up1
        '
        Me.img_pop_up1.Image = CType(resources.GetObject("img_pop_up1.Image"), System.Drawing.Image)
        Me.img_pop_up1.Location = New System.Drawing.Point(499, 503)
        Me.img_pop_up1.Name = "img_pop_up1"
        Me.img_pop_up1.Size = New System.Drawing.Size(193, 42)
        Me.img_pop_up1.TabIndex = 46
        Me.img_pop_up1.TabStop = False
        Me.img_pop_up1.Visible = False
        '
        'img_pop_up_text1
        '
        Me.img_pop_up_text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.img_pop_up_text1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.img_pop_up_text1.ForeColor = System.Drawing.Color.White
        Me.img_pop_up_text1.Location = New System.Drawing.Point(508, 511)
        Me.img_pop_up_text1.Name = "img_pop_up_text1"
        Me.img_pop_up_text1.Size = New System.Drawing.Size(175, 23)
        Me.img_pop_up_text1.TabIndex = 47
        Me.img_pop_up_text1.Text = "Label3"
        Me.img_pop_up_text1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.img_pop_up_text1.Visible = False
        '
        'btnLEDApply
        '
        Me.btnLEDApply.BackColor = System.Drawing.Color.Transparent
        Me.btnLEDApply.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnLEDApply.ForeColor = System.Drawing.Color.White
        Me.btnLEDApply.Image = CType(resources.GetObject("btnLEDApply.Image"), System.Drawing.Image)
        Me.btnLEDApply.Location = New System.Drawing.Point(1023, 517)
        Me.btnLEDApply.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnLEDApply.Name = "btnLEDApply"
        Me.btnLEDApply.Size = New System.Drawing.Size(120, 35)
        Me.btnLEDApply.TabIndex = 44
        Me.btnLEDApply.Text = "Apply"
        Me.btnLEDApply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Light_default_msg5
        '
        Me.Light_default_msg5.BackColor = System.Drawing.Color.Transparent
        Me.Light_default_msg5.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Light_default_msg5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Light_default_msg5.Location = New System.Drawing.Point(43, 227)
        Me.Light_default_msg5.Name = "Light_default_msg5"
        Me.Light_default_msg5.Size = New System.Drawing.Size(134, 28)
        Me.Light_default_msg5.TabIndex = 54
        Me.Light_default_msg5.Text = "please add new profiles."
        Me.Light_default_msg5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Light_default_msg5.Visible = False
        '
        'Light_default_msg4
        '
        Me.Light_default_msg4.BackColor = System.Drawing.Color.Transparent
        Me.Light_default_msg4.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Light_default_msg4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Light_default_msg4.Location = New System.Drawing.Point(43, 201)
        Me.Light_default_msg4.Name = "Light_default_msg4"
        Me.Light_default_msg4.Size = New System.Drawing.Size(121, 26)
        Me.Light_default_msg4.TabIndex = 53
        Me.Light_default_msg4.Text = "if you want to change RGB lighting animations,"
        Me.Light_default_msg4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Light_default_msg4.Visible = False
        '
        'Light_default_msg3
        '
        Me.Light_default_msg3.BackColor = System.Drawing.Color.Transparent
        Me.Light_default_msg3.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Light_default_msg3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Light_default_msg3.Location = New System.Drawing.Point(43, 177)
        Me.Light_default_msg3.Name = "Light_default_msg3"
        Me.Light_default_msg3.Size = New System.Drawing.Size(113, 24)
        Me.Light_default_msg3.TabIndex = 52
        Me.Light_default_msg3.Text = "light is 3 color modes that can't be modified."
        Me.Light_default_msg3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Light_default_msg3.Visible = False
        '
        'Light_default_msg2
        '
        Me.Light_default_msg2.BackColor = System.Drawing.Color.Transparent
        Me.Light_default_msg2.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Light_default_msg2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Light_default_msg2.Location = New System.Drawing.Point(43, 151)
        Me.Light_default_msg2.Name = "Light_default_msg2"
        Me.Light_default_msg2.Size = New System.Drawing.Size(99, 26)
        Me.Light_default_msg2.TabIndex = 51
        Me.Light_default_msg2.Text = "The Default Profile of the liberator's buttons"
        Me.Light_default_msg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Light_default_msg2.Visible = False
        '
        'Light_default_msg1
        '
        Me.Light_default_msg1.BackColor = System.Drawing.Color.Transparent
        Me.Light_default_msg1.Font = New System.Drawing.Font("Segoe UI Semibold", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Light_default_msg1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Light_default_msg1.Location = New System.Drawing.Point(43, 127)
        Me.Light_default_msg1.Name = "Light_default_msg1"
        Me.Light_default_msg1.Size = New System.Drawing.Size(72, 24)
        Me.Light_default_msg1.TabIndex = 50
        Me.Light_default_msg1.Text = "Default Light Profile"
        Me.Light_default_msg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Light_default_msg1.Visible = False
        '
        'light_default
        '
        Me.light_default.BackColor = System.Drawing.Color.Transparent
        Me.light_default.Image = CType(resources.GetObject("light_default.Image"), System.Drawing.Image)
        Me.light_default.Location = New System.Drawing.Point(47, 55)
        Me.light_default.Name = "light_default"
        Me.light_default.Size = New System.Drawing.Size(51, 61)
        Me.light_default.TabIndex = 49
        Me.light_default.TabStop = False
        '
        'LightMask
        '
        Me.LightMask.BackColor = System.Drawing.Color.Transparent
        Me.LightMask.Location = New System.Drawing.Point(47, 14)
        Me.LightMask.Name = "LightMask"
        Me.LightMask.Size = New System.Drawing.Size(40, 35)
        Me.LightMask.TabIndex = 48
        Me.LightMask.TabStop = False
        Me.LightMask.Visible = False
        '
        'mask
        '
        Me.mask.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(27, Byte), Integer))
        Me.mask.Location = New System.Drawing.Point(695, 434)
        Me.mask.Name = "mask"
        Me.mask.Size = New System.Drawing.Size(65, 22)
        Me.mask.TabIndex = 0
        Me.mask.Visible = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(47, 462)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(95, 28)
        Me.ListBox3.TabIndex = 45
        Me.ListBox3.Visible = False
        '
        'Pic光線產品照片
        '
        Me.Pic光線產品照片.BackColor = System.Drawing.Color.Transparent
        Me.Pic光線產品照片.Image = CType(resources.GetObject("Pic光線產品照片.Image"), System.Drawing.Image)
        Me.Pic光線產品照片.Location = New System.Drawing.Point(182, 57)
        Me.Pic光線產品照片.Margin = New System.Windows.Forms.Padding(2)
        Me.Pic光線產品照片.Name = "Pic光線產品照片"
        Me.Pic光線產品照片.Size = New System.Drawing.Size(380, 495)
        Me.Pic光線產品照片.TabIndex = 9
        Me.Pic光線產品照片.TabStop = False
        '
        'btnLight3
        '
        Me.btnLight3.BackColor = System.Drawing.Color.Transparent
        Me.btnLight3.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnLight3.ForeColor = System.Drawing.Color.White
        Me.btnLight3.Image = CType(resources.GetObject("btnLight3.Image"), System.Drawing.Image)
        Me.btnLight3.Location = New System.Drawing.Point(692, 220)
        Me.btnLight3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnLight3.Name = "btnLight3"
        Me.btnLight3.Size = New System.Drawing.Size(300, 44)
        Me.btnLight3.TabIndex = 43
        Me.btnLight3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLight2
        '
        Me.btnLight2.BackColor = System.Drawing.Color.Transparent
        Me.btnLight2.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnLight2.ForeColor = System.Drawing.Color.White
        Me.btnLight2.Image = CType(resources.GetObject("btnLight2.Image"), System.Drawing.Image)
        Me.btnLight2.Location = New System.Drawing.Point(692, 166)
        Me.btnLight2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnLight2.Name = "btnLight2"
        Me.btnLight2.Size = New System.Drawing.Size(300, 44)
        Me.btnLight2.TabIndex = 42
        Me.btnLight2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLight1
        '
        Me.btnLight1.BackColor = System.Drawing.Color.Transparent
        Me.btnLight1.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnLight1.ForeColor = System.Drawing.Color.White
        Me.btnLight1.Image = CType(resources.GetObject("btnLight1.Image"), System.Drawing.Image)
        Me.btnLight1.Location = New System.Drawing.Point(692, 111)
        Me.btnLight1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnLight1.Name = "btnLight1"
        Me.btnLight1.Size = New System.Drawing.Size(300, 44)
        Me.btnLight1.TabIndex = 38
        Me.btnLight1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pic亮度速度
        '
        Me.pic亮度速度.BackColor = System.Drawing.Color.Transparent
        Me.pic亮度速度.Image = CType(resources.GetObject("pic亮度速度.Image"), System.Drawing.Image)
        Me.pic亮度速度.Location = New System.Drawing.Point(694, 378)
        Me.pic亮度速度.Margin = New System.Windows.Forms.Padding(2)
        Me.pic亮度速度.Name = "pic亮度速度"
        Me.pic亮度速度.Size = New System.Drawing.Size(300, 120)
        Me.pic亮度速度.TabIndex = 37
        Me.pic亮度速度.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(692, 78)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 20)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Mode"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pic調色盤
        '
        Me.pic調色盤.Image = CType(resources.GetObject("pic調色盤.Image"), System.Drawing.Image)
        Me.pic調色盤.Location = New System.Drawing.Point(692, 313)
        Me.pic調色盤.Margin = New System.Windows.Forms.Padding(2)
        Me.pic調色盤.Name = "pic調色盤"
        Me.pic調色盤.Size = New System.Drawing.Size(301, 26)
        Me.pic調色盤.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic調色盤.TabIndex = 26
        Me.pic調色盤.TabStop = False
        '
        'btn光線_Save
        '
        Me.btn光線_Save.BackColor = System.Drawing.Color.Black
        Me.btn光線_Save.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn光線_Save.Font = New System.Drawing.Font("微軟正黑體", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn光線_Save.ForeColor = System.Drawing.Color.Goldenrod
        Me.btn光線_Save.Location = New System.Drawing.Point(622, 560)
        Me.btn光線_Save.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn光線_Save.Name = "btn光線_Save"
        Me.btn光線_Save.Size = New System.Drawing.Size(79, 36)
        Me.btn光線_Save.TabIndex = 25
        Me.btn光線_Save.Text = "Save"
        Me.btn光線_Save.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn光線_Save.Visible = False
        '
        'btn光線_Default
        '
        Me.btn光線_Default.BackColor = System.Drawing.Color.Black
        Me.btn光線_Default.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn光線_Default.Font = New System.Drawing.Font("微軟正黑體", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn光線_Default.ForeColor = System.Drawing.Color.Goldenrod
        Me.btn光線_Default.Location = New System.Drawing.Point(539, 559)
        Me.btn光線_Default.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btn光線_Default.Name = "btn光線_Default"
        Me.btn光線_Default.Size = New System.Drawing.Size(79, 36)
        Me.btn光線_Default.TabIndex = 24
        Me.btn光線_Default.Text = "Default"
        Me.btn光線_Default.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn光線_Default.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(692, 288)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Color"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtcolor
        '
        Me.txtcolor.BackColor = System.Drawing.Color.Red
        Me.txtcolor.Font = New System.Drawing.Font("微軟正黑體", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtcolor.ForeColor = System.Drawing.Color.Silver
        Me.txtcolor.Location = New System.Drawing.Point(791, 281)
        Me.txtcolor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtcolor.Name = "txtcolor"
        Me.txtcolor.Size = New System.Drawing.Size(30, 27)
        Me.txtcolor.TabIndex = 36
        Me.txtcolor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.txtcolor.Visible = False
        '
        'txtErrorMessage
        '
        Me.txtErrorMessage.AutoSize = True
        Me.txtErrorMessage.BackColor = System.Drawing.Color.Transparent
        Me.txtErrorMessage.Font = New System.Drawing.Font("微軟正黑體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtErrorMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.txtErrorMessage.Location = New System.Drawing.Point(478, 53)
        Me.txtErrorMessage.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtErrorMessage.Name = "txtErrorMessage"
        Me.txtErrorMessage.Size = New System.Drawing.Size(138, 24)
        Me.txtErrorMessage.TabIndex = 9
        Me.txtErrorMessage.Text = "Error message"
        Me.txtErrorMessage.Visible = False
        '
        'CB套用的profile
        '
        Me.CB套用的profile.BackColor = System.Drawing.Color.Black
        Me.CB套用的profile.Font = New System.Drawing.Font("微軟正黑體", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.CB套用的profile.ForeColor = System.Drawing.Color.White
        Me.CB套用的profile.FormattingEnabled = True
        Me.CB套用的profile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CB套用的profile.ItemHeight = 23
        Me.CB套用的profile.Items.AddRange(New Object() {"1P      Macro1", "2P      Macro2", "3P      Macro3", "4P      Macro4"})
        Me.CB套用的profile.Location = New System.Drawing.Point(400, 11)
        Me.CB套用的profile.Margin = New System.Windows.Forms.Padding(2)
        Me.CB套用的profile.Name = "CB套用的profile"
        Me.CB套用的profile.Size = New System.Drawing.Size(380, 31)
        Me.CB套用的profile.TabIndex = 14
        Me.CB套用的profile.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 60
        '
        'txtCom
        '
        Me.txtCom.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.txtCom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCom.Font = New System.Drawing.Font("微軟正黑體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtCom.ForeColor = System.Drawing.SystemColors.MenuBar
        Me.txtCom.Location = New System.Drawing.Point(466, 84)
        Me.txtCom.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCom.Name = "txtCom"
        Me.txtCom.Size = New System.Drawing.Size(59, 26)
        Me.txtCom.TabIndex = 27
        Me.txtCom.Text = "3"
        Me.txtCom.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.LightGray
        Me.Label1.Location = New System.Drawing.Point(408, 87)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "COM"
        Me.Label1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(547, 799)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(248, 400)
        Me.ListBox2.TabIndex = 27
        Me.ListBox2.Visible = False
        '
        'btnAddprofile
        '
        Me.btnAddprofile.Image = CType(resources.GetObject("btnAddprofile.Image"), System.Drawing.Image)
        Me.btnAddprofile.Location = New System.Drawing.Point(313, 789)
        Me.btnAddprofile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAddprofile.Name = "btnAddprofile"
        Me.btnAddprofile.Size = New System.Drawing.Size(56, 27)
        Me.btnAddprofile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnAddprofile.TabIndex = 9
        Me.btnAddprofile.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Controls.Add(Me.Link_status_msg)
        Me.Panel1.Controls.Add(Me.btn_fresh)
        Me.Panel1.Controls.Add(Me.Liberator0_profile)
        Me.Panel1.Controls.Add(Me.Liberator0)
        Me.Panel1.Controls.Add(Me.Liberator1_profile)
        Me.Panel1.Controls.Add(Me.Liberator1)
        Me.Panel1.Controls.Add(Me.Liberator4_profile)
        Me.Panel1.Controls.Add(Me.Liberator3_profile)
        Me.Panel1.Controls.Add(Me.Liberator2_profile)
        Me.Panel1.Controls.Add(Me.Liberator4)
        Me.Panel1.Controls.Add(Me.Liberator3)
        Me.Panel1.Controls.Add(Me.Liberator2)
        Me.Panel1.Controls.Add(Me.combobox_list_hover)
        Me.Panel1.Controls.Add(Me.Profile_combobox_drop)
        Me.Panel1.Controls.Add(Me.Profile_combobox)
        Me.Panel1.Controls.Add(Me.Link_status)
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnConnect)
        Me.Panel1.Controls.Add(Me.txtCom)
        Me.Panel1.Controls.Add(Me.CB套用的profile)
        Me.Panel1.Controls.Add(Me.txtProfile名稱)
        Me.Panel1.Controls.Add(Me.txtErrorMessage)
        Me.Panel1.Controls.Add(Me.btn問號)
        Me.Panel1.Controls.Add(Me.btnX)
        Me.Panel1.Controls.Add(Me.btn底線)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.btn按鈕)
        Me.Panel1.Controls.Add(Me.btn光線)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1450, 224)
        Me.Panel1.TabIndex = 29
        '
        'Link_status_msg
        '
        Me.Link_status_msg.BackColor = System.Drawing.Color.Black
        Me.Link_status_msg.Font = New System.Drawing.Font("Segoe UI Semibold", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Link_status_msg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.Link_status_msg.Location = New System.Drawing.Point(713, 87)
        Me.Link_status_msg.Name = "Link_status_msg"
        Me.Link_status_msg.Size = New System.Drawing.Size(58, 33)
        Me.Link_status_msg.TabIndex = 50
        Me.Link_status_msg.Text = "1P"
        Me.Link_status_msg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Link_status_msg.Visible = False
        '
        'btn_fresh
        '
        Me.btn_fresh.BackColor = System.Drawing.Color.Transparent
        Me.btn_fresh.Image = CType(resources.GetObject("btn_fresh.Image"), System.Drawing.Image)
        Me.btn_fresh.Location = New System.Drawing.Point(790, 40)
        Me.btn_fresh.Name = "btn_fresh"
        Me.btn_fresh.Size = New System.Drawing.Size(63, 50)
        Me.btn_fresh.TabIndex = 51
        Me.btn_fresh.TabStop = False
        '
        'Liberator0_profile
        '
        Me.Liberator0_profile.AutoEllipsis = True
        Me.Liberator0_profile.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Liberator0_profile.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.Liberator0_profile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Liberator0_profile.Location = New System.Drawing.Point(939, 46)
        Me.Liberator0_profile.Name = "Liberator0_profile"
        Me.Liberator0_profile.Size = New System.Drawing.Size(237, 33)
        Me.Liberator0_profile.TabIndex = 49
        Me.Liberator0_profile.Text = "1P"
        Me.Liberator0_profile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Liberator0_profile.Visible = False
        '
        'Liberator0
        '
        Me.Liberator0.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.Liberator0.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Liberator0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Liberator0.Location = New System.Drawing.Point(869, 46)
        Me.Liberator0.Name = "Liberator0"
        Me.Liberator0.Size = New System.Drawing.Size(58, 33)
        Me.Liberator0.TabIndex = 48
        Me.Liberator0.Text = "1P"
        Me.Liberator0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Liberator0.Visible = False
        '
        'Liberator1_profile
        '
        Me.Liberator1_profile.AutoEllipsis = True
        Me.Liberator1_profile.BackColor = System.Drawing.Color.Transparent
        Me.Liberator1_profile.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.Liberator1_profile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Liberator1_profile.Location = New System.Drawing.Point(939, 81)
        Me.Liberator1_profile.Name = "Liberator1_profile"
        Me.Liberator1_profile.Size = New System.Drawing.Size(237, 33)
        Me.Liberator1_profile.TabIndex = 43
        Me.Liberator1_profile.Text = "1P"
        Me.Liberator1_profile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Liberator1_profile.Visible = False
        '
        'Liberator1
        '
        Me.Liberator1.BackColor = System.Drawing.Color.Transparent
        Me.Liberator1.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Liberator1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Liberator1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Liberator1.Location = New System.Drawing.Point(869, 81)
        Me.Liberator1.Name = "Liberator1"
        Me.Liberator1.Size = New System.Drawing.Size(58, 33)
        Me.Liberator1.TabIndex = 39
        Me.Liberator1.Text = "1P"
        Me.Liberator1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Liberator1.Visible = False
        '
        'combobox_list_hover
        '
        Me.combobox_list_hover.BackColor = System.Drawing.Color.Transparent
        Me.combobox_list_hover.Image = CType(resources.GetObject("combobox_list_hover.Image"), System.Drawing.Image)
        Me.combobox_list_hover.Location = New System.Drawing.Point(856, 8)
        Me.combobox_list_hover.Name = "combobox_list_hover"
        Me.combobox_list_hover.Size = New System.Drawing.Size(380, 35)
        Me.combobox_list_hover.TabIndex = 47
        Me.combobox_list_hover.TabStop = False
        Me.combobox_list_hover.Visible = False
        '
        'Liberator4_profile
        '
        Me.Liberator4_profile.AutoEllipsis = True
        Me.Liberator4_profile.BackColor = System.Drawing.Color.Transparent
        Me.Liberator4_profile.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.Liberator4_profile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Liberator4_profile.Location = New System.Drawing.Point(939, 186)
        Me.Liberator4_profile.Name = "Liberator4_profile"
        Me.Liberator4_profile.Size = New System.Drawing.Size(237, 33)
        Me.Liberator4_profile.TabIndex = 46
        Me.Liberator4_profile.Text = "4P"
        Me.Liberator4_profile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Liberator4_profile.Visible = False
        '
        'Liberator2_profile
        '
        Me.Liberator2_profile.AutoEllipsis = True
        Me.Liberator2_profile.BackColor = System.Drawing.Color.Transparent
        Me.Liberator2_profile.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.Liberator2_profile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Liberator2_profile.Location = New System.Drawing.Point(939, 116)
        Me.Liberator2_profile.Name = "Liberator2_profile"
        Me.Liberator2_profile.Size = New System.Drawing.Size(237, 33)
        Me.Liberator2_profile.TabIndex = 44
        Me.Liberator2_profile.Text = "2P"
        Me.Liberator2_profile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Liberator2_profile.Visible = False
        '
        'Liberator4
        '
        Me.Liberator4.BackColor = System.Drawing.Color.Transparent
        Me.Liberator4.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Liberator4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.Liberator4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Liberator4.Location = New System.Drawing.Point(869, 186)
        Me.Liberator4.Name = "Liberator4"
        Me.Liberator4.Size = New System.Drawing.Size(58, 33)
        Me.Liberator4.TabIndex = 42
        Me.Liberator4.Text = "4P"
        Me.Liberator4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Liberator4.Visible = False
        '
        'Liberator3
        '
        Me.Liberator3.BackColor = System.Drawing.Color.Transparent
        Me.Liberator3.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Liberator3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Liberator3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Liberator3.Location = New System.Drawing.Point(869, 151)
        Me.Liberator3.Name = "Liberator3"
        Me.Liberator3.Size = New System.Drawing.Size(58, 33)
        Me.Liberator3.TabIndex = 41
        Me.Liberator3.Text = "3P"
        Me.Liberator3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Liberator3.Visible = False
        '
        'Liberator2
        '
        Me.Liberator2.BackColor = System.Drawing.Color.Transparent
        Me.Liberator2.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Liberator2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Liberator2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Liberator2.Location = New System.Drawing.Point(869, 116)
        Me.Liberator2.Name = "Liberator2"
        Me.Liberator2.Size = New System.Drawing.Size(58, 33)
        Me.Liberator2.TabIndex = 40
        Me.Liberator2.Text = "2P"
        Me.Liberator2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Liberator2.Visible = False
        '
        'Profile_combobox_drop
        '
        Me.Profile_combobox_drop.BackColor = System.Drawing.Color.Transparent
        Me.Profile_combobox_drop.Image = CType(resources.GetObject("Profile_combobox_drop.Image"), System.Drawing.Image)
        Me.Profile_combobox_drop.Location = New System.Drawing.Point(1202, 46)
        Me.Profile_combobox_drop.Name = "Profile_combobox_drop"
        Me.Profile_combobox_drop.Size = New System.Drawing.Size(33, 33)
        Me.Profile_combobox_drop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Profile_combobox_drop.TabIndex = 38
        Me.Profile_combobox_drop.TabStop = False
        '
        'Profile_combobox
        '
        Me.Profile_combobox.BackColor = System.Drawing.Color.Transparent
        Me.Profile_combobox.Image = CType(resources.GetObject("Profile_combobox.Image"), System.Drawing.Image)
        Me.Profile_combobox.Location = New System.Drawing.Point(856, 45)
        Me.Profile_combobox.Name = "Profile_combobox"
        Me.Profile_combobox.Size = New System.Drawing.Size(380, 35)
        Me.Profile_combobox.TabIndex = 36
        Me.Profile_combobox.TabStop = False
        '
        'Link_status
        '
        Me.Link_status.BackColor = System.Drawing.Color.Transparent
        Me.Link_status.Location = New System.Drawing.Point(713, 53)
        Me.Link_status.Name = "Link_status"
        Me.Link_status.Size = New System.Drawing.Size(25, 18)
        Me.Link_status.TabIndex = 34
        Me.Link_status.TabStop = False
        Me.Link_status.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(775, 141)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(45, 26)
        Me.btnDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnDelete.TabIndex = 33
        Me.btnDelete.TabStop = False
        '
        'btnConnect
        '
        Me.btnConnect.BackColor = System.Drawing.Color.Transparent
        Me.btnConnect.Font = New System.Drawing.Font("微軟正黑體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnConnect.ForeColor = System.Drawing.Color.White
        Me.btnConnect.Image = CType(resources.GetObject("btnConnect.Image"), System.Drawing.Image)
        Me.btnConnect.Location = New System.Drawing.Point(546, 80)
        Me.btnConnect.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(120, 35)
        Me.btnConnect.TabIndex = 32
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnConnect.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Location = New System.Drawing.Point(461, 78)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 35)
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(856, 80)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(380, 140)
        Me.PictureBox3.TabIndex = 37
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.Location = New System.Drawing.Point(885, 141)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(45, 26)
        Me.btnExport.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnExport.TabIndex = 31
        Me.btnExport.TabStop = False
        '
        'ic_4P
        '
        Me.ic_4P.BackColor = System.Drawing.Color.Transparent
        Me.ic_4P.Image = CType(resources.GetObject("ic_4P.Image"), System.Drawing.Image)
        Me.ic_4P.Location = New System.Drawing.Point(92, 554)
        Me.ic_4P.Name = "ic_4P"
        Me.ic_4P.Size = New System.Drawing.Size(17, 14)
        Me.ic_4P.TabIndex = 55
        Me.ic_4P.TabStop = False
        Me.ic_4P.Visible = False
        '
        'ic_3P
        '
        Me.ic_3P.BackColor = System.Drawing.Color.Transparent
        Me.ic_3P.Image = CType(resources.GetObject("ic_3P.Image"), System.Drawing.Image)
        Me.ic_3P.Location = New System.Drawing.Point(69, 554)
        Me.ic_3P.Name = "ic_3P"
        Me.ic_3P.Size = New System.Drawing.Size(17, 14)
        Me.ic_3P.TabIndex = 54
        Me.ic_3P.TabStop = False
        Me.ic_3P.Visible = False
        '
        'ic_2P
        '
        Me.ic_2P.BackColor = System.Drawing.Color.Transparent
        Me.ic_2P.Image = CType(resources.GetObject("ic_2P.Image"), System.Drawing.Image)
        Me.ic_2P.Location = New System.Drawing.Point(46, 554)
        Me.ic_2P.Name = "ic_2P"
        Me.ic_2P.Size = New System.Drawing.Size(17, 14)
        Me.ic_2P.TabIndex = 53
        Me.ic_2P.TabStop = False
        Me.ic_2P.Visible = False
        '
        'ic_1P
        '
        Me.ic_1P.BackColor = System.Drawing.Color.Transparent
        Me.ic_1P.Image = CType(resources.GetObject("ic_1P.Image"), System.Drawing.Image)
        Me.ic_1P.Location = New System.Drawing.Point(23, 554)
        Me.ic_1P.Name = "ic_1P"
        Me.ic_1P.Size = New System.Drawing.Size(17, 14)
        Me.ic_1P.TabIndex = 52
        Me.ic_1P.TabStop = False
        Me.ic_1P.Visible = False
        '
        'PanelProfileList
        '
        Me.PanelProfileList.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.PanelProfileList.BackgroundImage = CType(resources.GetObject("PanelProfileList.BackgroundImage"), System.Drawing.Image)
        Me.PanelProfileList.Controls.Add(Me.ic_4P)
        Me.PanelProfileList.Controls.Add(Me.Profile_rename)
        Me.PanelProfileList.Controls.Add(Me.ic_3P)
        Me.PanelProfileList.Controls.Add(Me.ic_1P)
        Me.PanelProfileList.Controls.Add(Me.ic_2P)
        Me.PanelProfileList.Location = New System.Drawing.Point(0, 178)
        Me.PanelProfileList.Name = "PanelProfileList"
        Me.PanelProfileList.Size = New System.Drawing.Size(248, 607)
        Me.PanelProfileList.TabIndex = 30
        '
        'Profile_rename
        '
        Me.Profile_rename.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(12, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Profile_rename.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Profile_rename.Font = New System.Drawing.Font("Segoe UI Semibold", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Profile_rename.ForeColor = System.Drawing.Color.White
        Me.Profile_rename.Location = New System.Drawing.Point(3, 506)
        Me.Profile_rename.Name = "Profile_rename"
        Me.Profile_rename.Size = New System.Drawing.Size(150, 27)
        Me.Profile_rename.TabIndex = 37
        Me.Profile_rename.TabStop = False
        Me.Profile_rename.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Profile_rename.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(92, 824)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 77)
        Me.Button1.TabIndex = 31
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1450, 785)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PanelProfileList)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.btnAddprofile)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel按鈕)
        Me.Controls.Add(Me.Panel光線)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1450, 785)
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FensaNex"
        CType(Me.btnEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel按鈕.ResumeLayout(False)
        Me.Panel按鈕.PerformLayout()
        CType(Me.Macro_default, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MacroMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_pop_up, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn巨集錄製, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic巨集輸入, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic按鈕產品照片, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn問號, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn底線, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel光線.ResumeLayout(False)
        Me.Panel光線.PerformLayout()
        CType(Me.img_pop_up1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.light_default, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LightMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic光線產品照片, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic亮度速度, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic調色盤, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddprofile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.btn_fresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.combobox_list_hover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profile_combobox_drop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profile_combobox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Link_status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ic_4P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ic_3P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ic_2P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ic_1P, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProfileList.ResumeLayout(False)
        Me.PanelProfileList.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
