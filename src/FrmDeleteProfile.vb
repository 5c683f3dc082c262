''' <summary>
''' A dialog that deletes one file chosen by the caller. On load it makes its background
''' transparent, logs that it opened, and loads six images from the export folder. Mouse handlers
''' then swap those images onto the close, cancel and delete buttons to show normal, hover and
''' pressed states. Releasing close or cancel just closes the dialog. A left-button release inside
''' the delete button deletes the file whose path is in txt刪除名稱.Tag, logs any failure and then
''' closes.
''' </summary>
Public Class FrmDeleteProfile

    ' 設定按鈕圖片
    Dim imgBtn普通 As Image ' """按鈕1"""的滑鼠離開圖片。
    Dim imgBtn經過 As Image ' """按鈕1"""的滑鼠經過圖片。
    Dim imgBtn按下 As Image ' """按鈕1"""的滑鼠按下圖片。
    ''' <summary>
    ''' Normal, hover and pressed images for btnX only; the three images above are shared by
    ''' btnCancel and btnDelete.
    ''' </summary>
    Dim btn_close_nor As Image
    Dim btn_close_over As Image
    Dim btn_close_press As Image


    Private Sub FrmDeleteProfile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any pixel drawn in exactly the form's back color also becomes see-through, so the images
        ' must avoid that color.
        Me.TransparencyKey = Me.BackColor  '太空梭邊緣去除(與背景同色)

        寫入紀錄檔("進入Delete profile")
        讀取圖形檔案()


    End Sub


#Region "著色性"
    ''' <summary>
    ''' Must run before any mouse handler fires; until then every field is Nothing, and a handler
    ''' would clear the button's image.
    ''' </summary>
    Private Sub 讀取圖形檔案()
        ' 設定按鈕圖片
        imgBtn普通 = System.Drawing.Image.FromFile(Application.StartupPath & "/export/btn_bg_nor.png")
        imgBtn經過 = System.Drawing.Image.FromFile(Application.StartupPath & "/export/btn_bg_over.png")
        imgBtn按下 = System.Drawing.Image.FromFile(Application.StartupPath & "/export/btn_bg_press.png")

        btn_close_nor = System.Drawing.Image.FromFile(Application.StartupPath & "/export/btn_close_nor.png")
        btn_close_over = System.Drawing.Image.FromFile(Application.StartupPath & "/export/btn_close_over.png")
        btn_close_press = System.Drawing.Image.FromFile(Application.StartupPath & "/export/btn_close_press.png")
    End Sub

    ''' <summary>
    ''' The images read from export are released with the dialog, which frees their files.
    ''' </summary>
    Private Sub FrmDeleteProfile_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        釋放圖片(imgBtn普通, imgBtn經過, imgBtn按下, btn_close_nor, btn_close_over, btn_close_press)
    End Sub

#Region "btnX"
    Private Sub btnX_Click(sender As Object, e As EventArgs) Handles btnX.Click

    End Sub

    Private Sub btnX_MouseDown(sender As Object, e As MouseEventArgs) Handles btnX.MouseDown
        btnX.Image = btn_close_press
    End Sub

    Private Sub btnX_MouseEnter(sender As Object, e As EventArgs) Handles btnX.MouseEnter
        btnX.Image = btn_close_over
    End Sub

    Private Sub btnX_MouseLeave(sender As Object, e As EventArgs) Handles btnX.MouseLeave
        btnX.Image = btn_close_nor
    End Sub

    Private Sub btnX_MouseUp(sender As Object, e As MouseEventArgs) Handles btnX.MouseUp
        ' Unlike delete, this closes on a release of any mouse button, even one made after the
        ' pointer has left the button.
        MyBase.Close()
    End Sub


#End Region

#Region "btnCancel"
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnCancel_MouseDown(sender As Object, e As MouseEventArgs) Handles btnCancel.MouseDown
        btnCancel.Image = imgBtn按下
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = imgBtn經過
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = imgBtn普通
    End Sub

    Private Sub btnCancel_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCancel.MouseUp
        ' As with btnX, no check is made of which button was released or where.
        MyBase.Close()
    End Sub


#End Region

#Region "btnDelete"
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

    End Sub

    Private Sub btnDelete_MouseDown(sender As Object, e As MouseEventArgs) Handles btnDelete.MouseDown
        btnDelete.Image = imgBtn按下
    End Sub

    Private Sub btnDelete_MouseEnter(sender As Object, e As EventArgs) Handles btnDelete.MouseEnter
        btnDelete.Image = imgBtn經過
    End Sub

    Private Sub btnDelete_MouseLeave(sender As Object, e As EventArgs) Handles btnDelete.MouseLeave
        btnDelete.Image = imgBtn普通
    End Sub

    Private Sub btnDelete_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDelete.MouseUp
        ' Only a left-button release over the button deletes.
        If e.Button <> MouseButtons.Left OrElse Not btnDelete.ClientRectangle.Contains(e.Location) Then Exit Sub

        Try
            ' If Tag is Nothing, CStr gives Nothing and Delete throws, which the Catch logs. A
            ' path to a file that does not exist raises no error.
            System.IO.File.Delete(CStr(txt刪除名稱.Tag))
        Catch ex As Exception
            寫入紀錄檔("刪除:" & ex.Message)

        End Try

        ' Closes whether or not the delete worked; only the log records a failure.
        MyBase.Close()

    End Sub
#End Region
#End Region

End Class
