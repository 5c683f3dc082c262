''' <summary>
''' The dialogs' base. A dialog is disposed once its modal loop has ended: Mono keeps the owner
''' window disabled when a dialog is disposed inside that loop, and fails when it finalizes one
''' left undisposed.
''' </summary>
Public Class ModalForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        If Modal Then BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub
End Class
