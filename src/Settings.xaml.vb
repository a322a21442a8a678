' Lets the user pick a last menstruation date and a sex option, then keeps both in AppSettings.
' The constructor loads the saved values into the controls before the handlers start saving. Date
' and selection changes are written at once, and Save checks the date again before going back.
' Delete asks for confirmation, then resets both settings to their defaults.
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Phone.Controls
Imports Microsoft.Phone.Shell
Imports System
Imports System.Collections.Generic

Imports Months_Pregnancy.AppResources

Partial Public Class Settings
    Inherits PhoneApplicationPage

    Dim appSettings As New AppSettings()
    ''' <summary>
    ''' Stays False while the saved date is restored, so the restore's ValueChanged shows no error
    ''' box and writes nothing back.
    ''' </summary>
    Dim dateValidationEnabled As Boolean = False

    Sub New()
        MyBase.New()
        InitializeComponent()
        ApplicationTitle.Text = AppResources.Resources.AppName
        PageTitle.Text = AppResources.Resources.SettingsTitle
        LastMenstruationDP.Header = AppResources.Resources.LastMentruationDateLabel
        ChooseSexLP.Header = AppResources.Resources.ChooseSexLabel
        ' In MainPage's order: 0 grey, 1 blue, 2 pink.
        LightGrey.Content = AppResources.Resources.Undefined
        LightBlue.Content = AppResources.Resources.Male
        Pink.Content = AppResources.Resources.Female
        
        ' restore settings
        If appSettings.LastMenstruationSetting <> DateTime.MinValue Then
            LastMenstruationDP.Value = appSettings.LastMenstruationSetting
        End If
        dateValidationEnabled = True
        ' Setting this fires SelectionChanged, which writes the same index back.
        ChooseSexLP.SelectedIndex = appSettings.ListBoxSetting

        ' build application bar
        BuildApplicationBar()
    End Sub

    Private Sub BuildApplicationBar()
        ApplicationBar = New ApplicationBar()
        Dim appBarButtonSave As New ApplicationBarIconButton(new Uri("/Icons/appbar.save.rest.png", UriKind.Relative))
        appBarButtonSave.Text = AppResources.Resources.ButtonSave
        ApplicationBar.Buttons.Add(appBarButtonSave)
        AddHandler appBarButtonSave.Click, AddressOf appBarButtonSave_Click
        Dim appBarButtonDelete As New ApplicationBarIconButton(new Uri("/Icons/appbar.delete.rest.png", UriKind.Relative))
        appBarButtonDelete.Text = AppResources.Resources.ButtonDelete
        ApplicationBar.Buttons.Add(appBarButtonDelete)
        AddHandler appBarButtonDelete.Click, AddressOf appBarButtonDelete_Click
    End Sub

    Private Sub appBarButtonSave_Click (sender As Object, e As EventArgs)
        ' On failure validateLastMenstruationDate has already shown its message, and the page
        ' stays open.
        If validateLastMenstruationDate Then
            appSettings.LastMenstruationSetting = LastMenstruationDP.Value
            appSettings.ListBoxSetting = ChooseSexLP.SelectedIndex
            NavigationService.GoBack()
        End If
    End Sub

    Private Sub appBarButtonDelete_Click (sender As Object, e As EventArgs)
        ' Only OK resets both settings; Cancel changes nothing and stays on the page.
        If MessageBoxResult.OK = MessageBox.Show(AppResources.Resources.MessageBoxConfirmText, AppResources.Resources.MessageBoxConfirmCaption, MessageBoxButton.OKCancel) Then
            appSettings.LastMenstruationSetting = appSettings.LastMenstruationSettingDefault
            appSettings.ListBoxSetting = appSettings.ListBoxSettingDefault
            NavigationService.GoBack()
        End If
    End Sub

    ''' <summary>
    ''' A valid date is saved straight away, so leaving the page without Save still keeps it.
    ''' </summary>
    Private Sub LastMenstruationDP_ValueChanged(sender As Object, e As DateTimeValueChangedEventArgs) Handles LastMenstruationDP.ValueChanged
        If dateValidationEnabled Then
            If validateLastMenstruationDate Then
                appSettings.LastMenstruationSetting = LastMenstruationDP.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' A null picker value becomes DateTime.MinValue through GetValueOrDefault. Its day count is
    ''' huge, so it fails as too old.
    ''' </summary>
    Private Function validateLastMenstruationDate() As Boolean
        ' in future
        If LastMenstruationDP.Value.GetValueOrDefault().Date > DateTime.Now Then
            MessageBox.Show(AppResources.Resources.FutureDateError, AppResources.Resources.MessageBoxCaption, MessageBoxButton.OK)
            Return false
        End If

        ' too old
        Dim diffDates As TimeSpan = DateTime.Now.Date-LastMenstruationDP.Value.GetValueOrDefault().Date
        If diffDates.Days > 0 Then
            ' Days / 7 is floating-point and CInt rounds to nearest. So 297 days gives 42.43,
            ' which becomes 42 and passes. 298 days gives 42.57, which becomes 43 and is rejected.
            Dim weeksAgo As Integer = CInt(diffDates.Days / 7)
            If weeksAgo > 42 Then
                MessageBox.Show(AppResources.Resources.TooOldDateError, AppResources.Resources.MessageBoxCaption, MessageBoxButton.OK)
                Return False
            End If
        End If
        
        Return True
    End Function

    ''' <summary>
    ''' Runs for user picks and also when the constructor sets SelectedIndex.
    ''' </summary>
    Private Sub ChooseSexLP_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles ChooseSexLP.SelectionChanged
        appSettings.ListBoxSetting = ChooseSexLP.SelectedIndex
    End Sub

End Class
