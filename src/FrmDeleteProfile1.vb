''' <summary>
''' Confirmation dialog that deletes the file whose path is stored in txt刪除名稱.Tag. On load it makes
''' its back color transparent, sends an entry message to 寫入紀錄檔 and loads six button images from the
''' export folder under the startup path. Mouse events swap those images to show normal, hover and
''' pressed states, and Disposed hands them to 釋放圖片. Delete removes the file and closes the dialog,
''' while Cancel and X only close it.
''' </summary>
Public Class FrmDeleteProfile1
    Dim imgBtn普通 As Image
    Dim imgBtn經過 As Image
    Dim imgBtn按下 As Image

    Dim btn_close_nor As Image
    Dim btn_close_over As Image
    Dim btn_close_press As Image


    Private Sub FrmDeleteProfile1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Pixels in the form's back color are not drawn, so only the images and controls remain
        ' visible.
        Me.TransparencyKey = Me.BackColor
        寫入紀錄檔("進入Delete profile")
        讀取圖形檔案()
    End Sub

    Private Sub 讀取圖形檔案()
        ' Image.FromFile locks each file until the image is disposed, and a missing file throws
        ' out of Load.
        imgBtn普通 = Image.FromFile(Application.StartupPath & "/export/btn_bg_nor.png")
        imgBtn經過 = Image.FromFile(Application.StartupPath & "/export/btn_bg_over.png")
        imgBtn按下 = Image.FromFile(Application.StartupPath & "/export/btn_bg_press.png")

        btn_close_nor = Image.FromFile(Application.StartupPath & "/export/btn_close_nor.png")
        btn_close_over = Image.FromFile(Application.StartupPath & "/export/btn_close_over.png")
        btn_close_press = Image.FromFile(Application.StartupPath & "/export/btn_close_press.png")

    End Sub

    ''' <summary>
    ''' The images read from export are released with the dialog, which frees their files.
    ''' </summary>
    Private Sub FrmDeleteProfile1_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        釋放圖片(imgBtn普通, imgBtn經過, imgBtn按下, btn_close_nor, btn_close_over, btn_close_press)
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
        ' Any mouse button's release closes the dialog, even when the pointer has moved off the
        ' button.
        Me.Close()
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
        Me.Close()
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
            ' File.Delete does not throw for an absent file, and an empty or null Tag throws an
            ' error that is caught here.
            System.IO.File.Delete(txt刪除名稱.Tag)
        Catch ex As Exception
            寫入紀錄檔("刪除:" & ex.Message)
        End Try
        ' The dialog closes whether or not the delete succeeded, so its result does not show a
        ' failure.
        Me.Close()

    End Sub
End Class
