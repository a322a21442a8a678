' The phone's part, played on a console: it starts App, opens /MainPage.xaml and, after each
' command, prints the page on screen. Commands, one a line: tap TEXT (an app bar button or menu
' item), date YYYY-MM-DD, pick N, back (the phone's back key; on the main page it closes the app),
' quit. The end of input closes it too.
Module Program
    Sub Main()
        Dim frame As PhoneApplicationFrame = New Months_Pregnancy.App().RootFrame
        frame.Navigate(New Uri("/MainPage.xaml", UriKind.Relative))
        Do
            Dim page = frame.Content
            Show(page)
            Dim line = Console.ReadLine()
            If line Is Nothing OrElse line = "quit" Then Exit Do
            Dim command = line.Split(" "c)(0), argument = line.Substring(command.Length).Trim()
            Select Case command
                Case "tap"
                    Dim item = page.ApplicationBar?.Buttons.Concat(page.ApplicationBar.MenuItems).FirstOrDefault(Function(i) i.Text = argument)
                    If item Is Nothing Then Console.WriteLine("no app bar item " & argument) Else item.Tap()
                Case "date"
                    ' The date command sets every DatePicker on the page to the one parsed date,
                    ' and pick below sets every ListPicker, where a phone user changes one picker
                    ' at a time.
                    For Each picker In Elements(page).OfType(Of DatePicker)()
                        picker.Value = Date.ParseExact(argument, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
                    Next
                Case "pick"
                    For Each picker In Elements(page).OfType(Of ListPicker)()
                        picker.SelectedIndex = CInt(argument)
                    Next
                Case "back"
                    If Not frame.CanGoBack Then Exit Do
                    frame.GoBack()
                Case Else
                    Console.WriteLine("commands: tap TEXT, date YYYY-MM-DD, pick N, back, quit")
            End Select
        Loop
    End Sub

    Function Elements(element As FrameworkElement) As IEnumerable(Of FrameworkElement)
        Return {element}.Concat(element.Children.SelectMany(AddressOf Elements))
    End Function

    Sub Show(page As PhoneApplicationPage)
        Console.WriteLine("==== " & page.GetType().Name)
        For Each element In Elements(page)
            If TypeOf element Is TextBlock Then
                Console.WriteLine(CType(element, TextBlock).Text)
            ElseIf TypeOf element Is DatePicker Then
                Dim picker As DatePicker = element
                Console.WriteLine(picker.Header & ": " & picker.Value?.ToString("yyyy-MM-dd"))
            ElseIf TypeOf element Is ListPicker Then
                Dim picker As ListPicker = element
                Console.WriteLine(picker.Header & ":")
                For i = 0 To picker.Children.Count - 1
                    Console.WriteLine(If(i = picker.SelectedIndex, "  * ", "    ") & CType(picker.Children(i), ListPickerItem).Content)
                Next
            End If
        Next
        Dim background = CType(page.FindName("LayoutRoot"), Grid).Background
        If background IsNot Nothing Then Console.WriteLine("background " & CType(background, Media.SolidColorBrush).Color.ToString())
        If page.ApplicationBar IsNot Nothing Then
            Console.WriteLine("app bar: " & String.Join(", ", page.ApplicationBar.Buttons.Select(Function(b) "[" & b.Text & "]")) & "  menu: " & String.Join(", ", page.ApplicationBar.MenuItems.Select(Function(m) m.Text)))
        End If
    End Sub
End Module
