' Drives the app's pages as the phone does: App's frame, the app bar, the pickers and the answer
' to the message box on standard input.
Public Class PagesTests
    Private ReadOnly output As New IO.StringWriter()
    Private ReadOnly appSettings As New AppSettings()

    ' Each test starts with nothing saved.
    Public Sub New()
        IsolatedStorageSettings.ApplicationSettings.Clear()
        IsolatedStorageSettings.ApplicationSettings.Save()
        Console.SetOut(output)
    End Sub

    ' Starts App as the phone does after a restart, which reads the settings from the store again.
    Private Function Start() As PhoneApplicationFrame
        GetType(IsolatedStorageSettings).GetField("current", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Dim frame = New App().RootFrame
        frame.Navigate(New Uri("/MainPage.xaml", UriKind.Relative))
        Return frame
    End Function

    Private Function Text(frame As PhoneApplicationFrame, name As String) As String
        Return CType(frame.Content.FindName(name), TextBlock).Text
    End Function

    <Fact>
    Public Sub StartsOnMainPageWithDefaultTextWhenNoDateIsSaved()
        Dim frame = Start()
        Assert.IsType(Of MainPage)(frame.Content)
        Assert.Equal(AppResources.Resources.DefaultResult, Text(frame, "TBResults"))
        Assert.Equal("", Text(frame, "TBExpectedDueDate"))
    End Sub

    <Fact>
    Public Sub MainPageShowsWeeksAndDaysSinceSavedDateAndDueDate40WeeksAfter()
        Dim saved = Date.Today.AddDays(-45)
        appSettings.LastMenstruationSetting = saved
        Dim frame = Start()
        Assert.Equal(String.Format(AppResources.Resources.PositiveResult, 6, 3), Text(frame, "TBResults"))
        Assert.Equal(String.Format(AppResources.Resources.ExpectedDueDate, saved.AddDays(280).ToShortDateString()), Text(frame, "TBExpectedDueDate"))
    End Sub

    <Theory>
    <InlineData(0, "#FFDCDCDC")>
    <InlineData(1, "#FF89CFF0")>
    <InlineData(2, "#FFF4C2C2")>
    Public Sub MainPageBackgroundFollowsChosenColour(colour As Integer, expected As String)
        appSettings.ListBoxSetting = colour
        Dim frame = Start()
        Dim background As Object = CType(frame.Content.FindName("LayoutRoot"), Grid).Background
        Assert.Equal(expected, background.Color.ToString())
    End Sub
End Class
