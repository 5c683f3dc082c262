Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtcolor As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtCom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btn巨集錄製 As System.Windows.Forms.PictureBox
    Friend WithEvents btnAddprofile As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelProfileList As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnExport As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pic亮度速度 As System.Windows.Forms.PictureBox
    Friend WithEvents btnLight3 As System.Windows.Forms.Label
    Friend WithEvents btnLight2 As System.Windows.Forms.Label
    Friend WithEvents btnLight1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnLEDApply As System.Windows.Forms.Label
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents btnDelete As System.Windows.Forms.PictureBox
    Friend WithEvents Link_status As System.Windows.Forms.PictureBox
    Friend WithEvents InputDetect As System.Windows.Forms.Label
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Profile_combobox As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Profile_combobox_drop As System.Windows.Forms.PictureBox
    Friend WithEvents Liberator1 As System.Windows.Forms.Label
    Friend WithEvents Liberator4 As System.Windows.Forms.Label
    Friend WithEvents Liberator3 As System.Windows.Forms.Label
    Friend WithEvents Liberator2 As System.Windows.Forms.Label
End Class
