' Computes the whole weeks and leftover days since a stored date, plus a date 40 weeks after it,
' and shows both in two text blocks. It also tints the page background from a stored colour
' choice. The constructor builds an application bar whose button opens the settings page and whose
' menu item opens the about page. Calculate reruns on every navigation to this page, so values
' changed in settings show once the user returns.
Imports Microsoft.Phone.Controls
Imports Microsoft.Phone.Shell
Imports System.Windows.Navigation
Imports System.Windows.Media

Imports System.Globalization

Partial Public Class MainPage
    Inherits PhoneApplicationPage

    ' AppSettings references
    Dim appSettings As New AppSettings()
    ''' <summary>
    ''' Background brushes chosen by the ListBoxSetting value at the end of Calculate.
    ''' </summary>
    Private BabyBlue As New SolidColorBrush(Color.FromArgb(255, 137, 207, 240))
    Private BabyPink As New SolidColorBrush(Color.FromArgb(255, 244, 194, 194))
    Private Gainsboro As New SolidColorBrush(Color.FromArgb(255, 220, 220, 220))

    ' Constructeur
    Public Sub New()
        InitializeComponent()
        BuildApplicationBar()
    End Sub

    Private Sub BuildApplicationBar()
        ' Attach the ApplicationBar object
        ApplicationBar = New ApplicationBar()

        ' Create the application bar button
        ' Setting
        Dim appBarButtonSetting As New ApplicationBarIconButton(New Uri("/Icons/appbar.feature.settings.rest.png", UriKind.Relative))
        appBarButtonSetting.Text = AppResources.Resources.ButtonSetting
        ApplicationBar.Buttons.Add(appBarButtonSetting)
        AddHandler appBarButtonSetting.Click, AddressOf appBarButtonSetting_Click

        ' Create the application bar menu item
        ' About 
        Dim appBarMenuItemAbout As New ApplicationBarMenuItem(AppResources.Resources.About)
        ApplicationBar.MenuItems.Add(appBarMenuItemAbout)
        AddHandler appBarMenuItemAbout.Click, AddressOf appBarMenuItemAbout_Click

    End Sub

    Private Sub appBarButtonSetting_Click(sender As Object, e As EventArgs)
        NavigationService.Navigate(New Uri("/Settings.xaml", UriKind.Relative))
    End Sub


    Private Sub appBarMenuItemAbout_Click(sender As Object, e As EventArgs)
        NavigationService.Navigate(New Uri("/About.xaml", UriKind.Relative))
    End Sub


    ' When page is navigated to, recalculate the results
    Protected Overrides Sub OnNavigatedTo(e As NavigationEventArgs)
        ' This also runs when returning from Settings, so new settings apply.
        Calculate()
    End Sub

    Private Sub Calculate()
        Dim result As String = String.Empty
        Dim expecteddate As String


        ' DateTime.MinValue marks an unset date: the page shows the default text and an empty due
        ' date.
        If appSettings.LastMenstruationSetting.Date = DateTime.MinValue Then
            result = AppResources.Resources.DefaultResult
            expecteddate = String.Empty
        Else
            Dim today As DateTime = DateTime.Now.Date
            Dim DateDiff As TimeSpan = today - appSettings.LastMenstruationSetting.Date

            Dim TotalDays As Integer = DateDiff.Days
            Dim TotalWeeks As Integer = 0
            Dim TotalRemainderDays As Integer = 0

            ' A stored date of today or later leaves both counts at zero, so negative values never
            ' come from the integer division and Mod. Example: 23 days gives 3 weeks and 2 days.
            If TotalDays > 0 Then
                TotalWeeks = TotalDays \ 7
                TotalRemainderDays = TotalDays Mod 7
            End If

            result = String.Format(AppResources.Resources.PositiveResult, TotalWeeks, TotalRemainderDays)

            Dim gcalendar As New GregorianCalendar()
            ' 40 weeks (280 days) after the stored date, shown as a short date in the current
            ' culture.
            expecteddate = String.Format(AppResources.Resources.ExpectedDueDate, gcalendar.AddWeeks(appSettings.LastMenstruationSetting.Date, 40).Date.ToShortDateString())

        End If
        TBResults.Text = result
        TBExpectedDueDate.Text = expecteddate


        '- Configuration des couleurs de l'application -
        'Bleu Ciel -> Blue
        'Rose -> Pink
        Select Case appSettings.ListBoxSetting
            ' Any value other than 0, 1 or 2 leaves the current background unchanged.
            Case 0
                LayoutRoot.Background = Gainsboro
            Case 1 'Blue
                LayoutRoot.Background = BabyBlue
            Case 2 'Pink
                LayoutRoot.Background = BabyPink
        End Select
    End Sub


End Class
