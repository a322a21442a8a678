' Drives the app's pages as the phone does: App's frame, the app bar, the pickers and the answer
' to the message box on standard input.
Public Class PagesTests
    ''' <summary>
    ''' The constructor points Console output here, so a test can read what the message box stub
    ''' printed; an empty string means no message was shown.
    ''' </summary>
    Private ReadOnly output As New IO.StringWriter()
    ''' <summary>
    ''' Built before the constructor body runs, it holds the settings dictionary cached at that
    ''' moment; Start drops that cache, so checks made after Start read through a new AppSettings
    ''' instead.
    ''' </summary>
    Private ReadOnly appSettings As New AppSettings()

    ' Each test starts with nothing saved.
    Public Sub New()
        ' Clearing the cached dictionary and saving it leaves the store file with no lines, so the
        ' Load after the next Start finds nothing saved.
        IsolatedStorageSettings.ApplicationSettings.Clear()
        IsolatedStorageSettings.ApplicationSettings.Save()
        Console.SetOut(output)
    End Sub

    ' Starts App as the phone does after a restart, which reads the settings from the store again.
    Private Function Start() As PhoneApplicationFrame
        ' Reflection sets the stub's private shared field named current to Nothing, so the next
        ' ApplicationSettings read runs Load on the file; if that field were renamed, GetField
        ' would give Nothing and this line would throw.
        GetType(IsolatedStorageSettings).GetField("current", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        ' Creating App also makes it Application.Current, which the frame's Navigate uses to find
        ' the page class.
        Dim frame = New App().RootFrame
        frame.Navigate(New Uri("/MainPage.xaml", UriKind.Relative))
        Return frame
    End Function

    Private Function Text(frame As PhoneApplicationFrame, name As String) As String
        ' FindName searches the page's element tree depth first and gives the first element with
        ' that name; the cast fails if it is not a TextBlock.
        Return CType(frame.Content.FindName(name), TextBlock).Text
    End Function

    Private Function Background(frame As PhoneApplicationFrame) As String
        ' Declared As Object so that Color below is bound late to the SolidColorBrush; the result
        ' is the stub Color's #AARRGGBB text.
        Dim brush As Object = CType(frame.Content.FindName("LayoutRoot"), Grid).Background
        Return brush.Color.ToString()
    End Function

    Private Sub Tap(frame As PhoneApplicationFrame, text As String)
        Dim bar = frame.Content.ApplicationBar
        ' Buttons are searched before menu items; First throws when no item has that text, which
        ' fails the test.
        bar.Buttons.Concat(bar.MenuItems).First(Function(item) item.Text = text).Tap()
    End Sub

    Private Function OpenSettings() As PhoneApplicationFrame
        Dim frame = Start()
        Tap(frame, Resources.ButtonSetting)
        Return frame
    End Function

    Private Function DatePicker(frame As PhoneApplicationFrame) As DatePicker
        Return frame.Content.FindName("LastMenstruationDP")
    End Function

    Private Function ColourPicker(frame As PhoneApplicationFrame) As ListPicker
        Return frame.Content.FindName("ChooseSexLP")
    End Function

    <Fact>
    Public Sub StartsOnMainPageWithDefaultTextWhenNoDateIsSaved()
        Dim frame = Start()
        Assert.IsType(Of MainPage)(frame.Content)
        Assert.Equal(Resources.DefaultResult, Text(frame, "TBResults"))
        Assert.Equal("", Text(frame, "TBExpectedDueDate"))
    End Sub

    <Fact>
    Public Sub MainPageShowsWeeksAndDaysSinceSavedDateAndDueDate40WeeksAfter()
        Dim saved = Date.Today.AddDays(-45)
        appSettings.LastMenstruationSetting = saved
        Dim frame = Start()
        ' 45 days is 6 full weeks (42 days) and 3 days over.
        Assert.Equal(String.Format(Resources.PositiveResult, 6, 3), Text(frame, "TBResults"))
        ' 280 days is the 40 weeks the test name gives.
        Assert.Equal(String.Format(Resources.ExpectedDueDate, saved.AddDays(280).ToShortDateString()), Text(frame, "TBExpectedDueDate"))
    End Sub

    <Theory>
    <InlineData(0, "#FFDCDCDC")>
    <InlineData(1, "#FF89CFF0")>
    <InlineData(2, "#FFF4C2C2")>
    Public Sub MainPageBackgroundFollowsChosenColour(colour As Integer, expected As String)
        appSettings.ListBoxSetting = colour
        Dim frame = Start()
        Assert.Equal(expected, Background(frame))
    End Sub

    <Fact>
    Public Sub SettingsPageIsLabelledAndRestoresSavedDateAndColourWithoutMessage()
        appSettings.LastMenstruationSetting = Date.Today.AddDays(-20)
        appSettings.ListBoxSetting = 2
        Dim frame = OpenSettings()
        Assert.Equal(New Object() {Resources.AppName, Resources.SettingsTitle, Resources.LastMentruationDateLabel, Resources.ChooseSexLabel},
                     {Text(frame, "ApplicationTitle"), Text(frame, "PageTitle"), DatePicker(frame).Header, ColourPicker(frame).Header})
        Assert.Equal({Resources.Undefined, Resources.Male, Resources.Female}, ColourPicker(frame).Children.Select(Function(item) CType(item, ListPickerItem).Content))
        Assert.Equal(Date.Today.AddDays(-20), DatePicker(frame).Value.Value)
        Assert.Equal(2, ColourPicker(frame).SelectedIndex)
        ' Restoring the saved date and colour into the pickers must not print any message.
        Assert.Equal("", output.ToString())
    End Sub

    ' 297 days rounds to 42 weeks and passes; 298 rounds to 43 and is refused.
    <Theory>
    <InlineData(-1, "FutureDateError")>
    <InlineData(298, "TooOldDateError")>
    <InlineData(297, Nothing)>
    Public Sub PickedDateIsStoredAtOnceUnlessFutureOrOver42WeeksBack(daysBack As Integer, errorName As String)
        Dim frame = OpenSettings()
        DatePicker(frame).Value = Date.Today.AddDays(-daysBack)
        If errorName Is Nothing Then
            ' No Save tap here: the value must already be in the shared settings as soon as the
            ' picker changes.
            Assert.Equal(Date.Today.AddDays(-daysBack), New AppSettings().LastMenstruationSetting)
            Assert.Equal("", output.ToString())
        Else
            ' A refused date leaves nothing stored, so the getter falls back to its MinValue
            ' default.
            Assert.Equal(Date.MinValue, New AppSettings().LastMenstruationSetting)
            ' The error text is looked up by the resource name given in InlineData.
            Assert.Contains(Resources.ResourceManager.GetString(errorName), output.ToString())
        End If
    End Sub

    <Fact>
    Public Sub PickedColourIsStoredAtOnceAndDateAndColourSurviveRestart()
        Dim frame = OpenSettings()
        DatePicker(frame).Value = Date.Today.AddDays(-10)
        ColourPicker(frame).SelectedIndex = 1
        ' Start reloads the settings from the file, so these results show that both picks were
        ' saved; 10 days gives 1 week and 3 days.
        frame = Start()
        Assert.Equal(String.Format(Resources.PositiveResult, 1, 3), Text(frame, "TBResults"))
        Assert.Equal("#FF89CFF0", Background(frame))
    End Sub

    <Fact>
    Public Sub SaveChecksDateStoresItAndReturnsToMainPageWithNewResult()
        Dim frame = OpenSettings()
        DatePicker(frame).Value = Date.Today.AddDays(1)
        ' Tomorrow is a future date, so Save keeps the Settings page open.
        Tap(frame, Resources.ButtonSave)
        Assert.IsType(Of Settings)(frame.Content)
        DatePicker(frame).Value = Date.Today.AddDays(-15)
        ColourPicker(frame).SelectedIndex = 2
        Tap(frame, Resources.ButtonSave)
        Assert.IsType(Of MainPage)(frame.Content)
        ' 15 days gives 2 weeks and 1 day.
        Assert.Equal(String.Format(Resources.PositiveResult, 2, 1), Text(frame, "TBResults"))
        Assert.Equal("#FFF4C2C2", Background(frame))
    End Sub

    <Theory>
    <InlineData("ok")>
    <InlineData("cancel")>
    Public Sub DeleteAsksThenResetsAndGoesBackOnOkOrKeepsBothOnCancel(answer As String)
        appSettings.LastMenstruationSetting = Date.Today.AddDays(-20)
        appSettings.ListBoxSetting = 2
        Dim frame = OpenSettings()
        ' With OKCancel the message box stub reads the answer from standard input, so the answer
        ' line must be queued before the tap.
        Console.SetIn(New IO.StringReader(answer & vbLf))
        Tap(frame, Resources.ButtonDelete)
        Assert.Contains(Resources.MessageBoxConfirmText, output.ToString())
        Dim stored = New AppSettings()
        If answer = "ok" Then
            Assert.IsType(Of MainPage)(frame.Content)
            ' On ok both settings are back at their defaults, MinValue and 0.
            Assert.Equal((Date.MinValue, 0), (stored.LastMenstruationSetting, stored.ListBoxSetting))
        Else
            Assert.IsType(Of Settings)(frame.Content)
            Assert.Equal((Date.Today.AddDays(-20), 2), (stored.LastMenstruationSetting, stored.ListBoxSetting))
        End If
    End Sub

    <Fact>
    Public Sub AboutMenuItemOpensAboutPageAndBackKeyReturns()
        Dim frame = Start()
        Tap(frame, Resources.About)
        Assert.IsType(Of About)(frame.Content)
        Assert.Equal({Resources.AppName, Resources.About, Resources.Goals, Resources.VersionLabel},
                     {Text(frame, "ApplicationTitle"), Text(frame, "PageTitle"), Text(frame, "TBGoals"), Text(frame, "TBVersion")})
        ' GoBack stands in for the back key: it pops About and shows the earlier MainPage object
        ' again.
        frame.GoBack()
        Assert.IsType(Of MainPage)(frame.Content)
    End Sub
End Class
