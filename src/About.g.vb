' Stands in for the partial class that the phone SDK generates from About.xaml.
Partial Public Class About
    Friend WithEvents ApplicationTitle As TextBlock
    Friend WithEvents PageTitle As TextBlock
    Friend WithEvents TBGoals As TextBlock
    Friend WithEvents TBVersion As TextBlock

    Public Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("/Months_Pregnancy;component/About.xaml", UriKind.Relative))
        ApplicationTitle = FindName("ApplicationTitle")
        PageTitle = FindName("PageTitle")
        TBGoals = FindName("TBGoals")
        TBVersion = FindName("TBVersion")
    End Sub
End Class
