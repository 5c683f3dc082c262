''' <summary>
''' The error dialog: PopMsg's layout and message.
''' </summary>
Public Class PopError
    Inherits PopMsg
End Class
