Partial Public Class About
    Inherits PhoneApplicationPage

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' InitializeComponent assigns these TextBlock fields, so they can take their resource
        ' texts only after it.
        ApplicationTitle.Text = AppResources.Resources.AppName
        PageTitle.Text = AppResources.Resources.About
        TBGoals.Text = AppResources.Resources.Goals
        TBVersion.Text = AppResources.Resources.VersionLabel
    End Sub
End Class
