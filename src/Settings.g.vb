' Stands in for the partial class that the phone SDK generates from Settings.xaml.
Partial Public Class Settings
    Friend WithEvents ApplicationTitle As TextBlock
    Friend WithEvents PageTitle As TextBlock
    Friend WithEvents LastMenstruationDP As DatePicker
    Friend WithEvents ChooseSexLP As ListPicker
    Friend WithEvents LightGrey As ListPickerItem
    Friend WithEvents LightBlue As ListPickerItem
    Friend WithEvents Pink As ListPickerItem

    Public Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("/Months_Pregnancy;component/Settings.xaml", UriKind.Relative))
        ApplicationTitle = FindName("ApplicationTitle")
        PageTitle = FindName("PageTitle")
        LastMenstruationDP = FindName("LastMenstruationDP")
        ChooseSexLP = FindName("ChooseSexLP")
        LightGrey = FindName("LightGrey")
        LightBlue = FindName("LightBlue")
        Pink = FindName("Pink")
    End Sub
End Class
