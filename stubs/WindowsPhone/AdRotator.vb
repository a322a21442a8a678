' A plain stand-in for AdRotator's control: an empty placeholder; no ad is fetched.
Namespace AdRotator
    Public Class AdRotatorControl
        Inherits FrameworkElement
    End Class
End Namespace
