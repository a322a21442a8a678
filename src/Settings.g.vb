' Stands in for the partial class that the phone SDK generates from Settings.xaml.
Partial Public Class Settings
    Friend WithEvents LastMenstruationDP As DatePicker
    Friend WithEvents ChooseSexLP As ListPicker

    Public Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("/Months_Pregnancy;component/Settings.xaml", UriKind.Relative))
        LastMenstruationDP = FindName("LastMenstruationDP")
        ChooseSexLP = FindName("ChooseSexLP")
    End Sub
End Class
