''' <summary>
''' The dialogs' base. A dialog is disposed once its modal loop has ended: Mono keeps the owner
''' window disabled when a dialog is disposed inside that loop, and fails when it finalizes one
''' left undisposed.
''' </summary>
Public Class ModalForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Shows the dialog and disposes it when ShowDialog returns, after its loop.</summary>
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog()
        Dispose()
    End Function

    ''' <summary>Disposes the images that a dialog read from files, which frees the files.</summary>
    Protected Shared Sub 釋放圖片(ByVal ParamArray 圖片() As Image)
        For Each 一張 As Image In 圖片
            If 一張 IsNot Nothing Then 一張.Dispose()
        Next
    End Sub
End Class
