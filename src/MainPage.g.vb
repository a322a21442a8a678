' Stands in for the partial class that the phone SDK generates from MainPage.xaml.
Partial Public Class MainPage
    Friend WithEvents LayoutRoot As Grid
    Friend WithEvents TBResults As TextBlock
    Friend WithEvents TBExpectedDueDate As TextBlock

    Public Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("/Months_Pregnancy;component/MainPage.xaml", UriKind.Relative))
        LayoutRoot = FindName("LayoutRoot")
        TBResults = FindName("TBResults")
        TBExpectedDueDate = FindName("TBExpectedDueDate")
    End Sub
End Class
