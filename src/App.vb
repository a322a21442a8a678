' The application that the phone creates; its frame shows the pages.
Public Class App
    Inherits Application

    Public Property RootFrame As PhoneApplicationFrame

    Public Sub New()
        RootFrame = New PhoneApplicationFrame()
        RootVisual = RootFrame
    End Sub
End Class
