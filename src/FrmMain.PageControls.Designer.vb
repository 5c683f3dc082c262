Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel按鈕 As Panel
    Friend WithEvents btn問號 As PictureBox
    Friend WithEvents btn底線 As PictureBox
    Friend WithEvents btnX As PictureBox
    Friend WithEvents btnEdit As PictureBox
    Friend WithEvents txtProfile名稱 As Label
    Friend WithEvents Pic按鈕產品照片 As PictureBox
    Friend WithEvents btn按鈕 As Label
    Friend WithEvents btn光線 As Label
    Friend WithEvents Panel光線 As Panel
    Friend WithEvents Pic光線產品照片 As PictureBox
    Friend WithEvents btn巨集3 As Label
    Friend WithEvents btn巨集2 As Label
    Friend WithEvents btn巨集1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label_Step As Label
    Friend WithEvents txt巨集名稱 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btn按鍵Clear As Label
    Friend WithEvents btn按鍵Apply As Label
    Friend WithEvents btn按鍵Previous As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents pic調色盤 As PictureBox
    Friend WithEvents btn光線_Save As Label
    Friend WithEvents btn光線_Default As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtErrorMessage As Label
    Friend WithEvents CB套用的profile As ComboBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents txt輸入框 As TextBox
    Friend WithEvents pic巨集輸入 As PictureBox
End Class
