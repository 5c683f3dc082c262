Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Liberator4_profile As System.Windows.Forms.Label
    Friend WithEvents Liberator3_profile As System.Windows.Forms.Label
    Friend WithEvents Liberator2_profile As System.Windows.Forms.Label
    Friend WithEvents Liberator1_profile As System.Windows.Forms.Label
    Friend WithEvents combobox_list_hover As System.Windows.Forms.PictureBox
    Friend WithEvents Liberator0_profile As System.Windows.Forms.Label
    Friend WithEvents Liberator0 As System.Windows.Forms.Label
    Friend WithEvents mask As System.Windows.Forms.Label
    Friend WithEvents img_pop_up_text As System.Windows.Forms.Label
    Friend WithEvents img_pop_up As System.Windows.Forms.PictureBox
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents img_pop_up_text1 As System.Windows.Forms.Label
    Friend WithEvents img_pop_up1 As System.Windows.Forms.PictureBox
    Friend WithEvents Link_status_msg As System.Windows.Forms.Label
    Friend WithEvents Profile_rename As System.Windows.Forms.TextBox
    Friend WithEvents Tips As System.Windows.Forms.Label
    Friend WithEvents Macro_default As System.Windows.Forms.PictureBox
    Friend WithEvents MacroMask As System.Windows.Forms.PictureBox
    Friend WithEvents Macro_default_msg1 As System.Windows.Forms.Label
    Friend WithEvents Macro_default_msg4 As System.Windows.Forms.Label
    Friend WithEvents Macro_default_msg3 As System.Windows.Forms.Label
    Friend WithEvents Macro_default_msg2 As System.Windows.Forms.Label
    Friend WithEvents LightMask As System.Windows.Forms.PictureBox
    Friend WithEvents light_default As System.Windows.Forms.PictureBox
    Friend WithEvents Light_default_msg1 As System.Windows.Forms.Label
    Friend WithEvents Light_default_msg2 As System.Windows.Forms.Label
    Friend WithEvents Light_default_msg5 As System.Windows.Forms.Label
    Friend WithEvents Light_default_msg4 As System.Windows.Forms.Label
    Friend WithEvents Light_default_msg3 As System.Windows.Forms.Label
    Friend WithEvents btn_fresh As System.Windows.Forms.PictureBox
    Friend WithEvents ic_4P As System.Windows.Forms.PictureBox
    Friend WithEvents ic_3P As System.Windows.Forms.PictureBox
    Friend WithEvents ic_2P As System.Windows.Forms.PictureBox
    Friend WithEvents ic_1P As System.Windows.Forms.PictureBox

End Class
