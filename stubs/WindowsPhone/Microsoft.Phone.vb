' A plain stand-in for the phone's pages and frame, the Toolkit's pickers and the app bar, with
' only what the app calls or its XAML names. The frame keeps a back stack of page objects.
Namespace Microsoft.Phone.Controls

    Public Class PhoneApplicationPage
        Inherits FrameworkElement
        Public Property ApplicationBar As Shell.ApplicationBar
        Public Property NavigationService As NavigationService

        Protected Friend Overridable Sub OnNavigatedTo(e As NavigationEventArgs)
        End Sub
    End Class

    Public Class PhoneApplicationFrame
        Private ReadOnly pages As New Stack(Of PhoneApplicationPage)

        Public ReadOnly Property Content As PhoneApplicationPage
            Get
                Return pages.Peek()
            End Get
        End Property

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return pages.Count > 1
            End Get
        End Property

        ' Creates the page that the .xaml's x:Class names, under the root namespace that Visual
        ' Basic gives it, the one App stands in.
        Public Function Navigate(source As Uri) As Boolean
            Dim app As Type = Application.Current.GetType()
            Dim xaml = Application.ReadXaml(app.Assembly, source.OriginalString.TrimStart("/"c))
            Dim className As String = xaml.Attributes().First(Function(a) a.Name.LocalName = "Class").Value
            Dim page As PhoneApplicationPage = Activator.CreateInstance(app.Assembly.GetType(app.Namespace & "." & className))
            page.NavigationService = New NavigationService(Me)
            pages.Push(page)
            page.OnNavigatedTo(New NavigationEventArgs())
            Return True
        End Function

        ' Shows the earlier page object again.
        Public Sub GoBack()
            pages.Pop()
            Content.OnNavigatedTo(New NavigationEventArgs())
        End Sub
    End Class

    Public Class DatePicker
        Inherits FrameworkElement
        Private currentValue As Date? = Date.Today
        Public Property Header As Object
        Public Event ValueChanged As EventHandler(Of DateTimeValueChangedEventArgs)

        Public Property Value As Date?
            Get
                Return currentValue
            End Get
            Set(value As Date?)
                If Nullable.Equals(currentValue, value) Then Return
                currentValue = value
                RaiseEvent ValueChanged(Me, New DateTimeValueChangedEventArgs())
            End Set
        End Property
    End Class

    Public Class DateTimeValueChangedEventArgs
        Inherits EventArgs
    End Class

    ' Its ListPickerItems are its Children.
    Public Class ListPicker
        Inherits FrameworkElement
        Private currentIndex As Integer
        Public Property Header As Object
        Public Event SelectionChanged As EventHandler(Of SelectionChangedEventArgs)

        Public Property SelectedIndex As Integer
            Get
                Return currentIndex
            End Get
            Set(value As Integer)
                If currentIndex = value Then Return
                currentIndex = value
                RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
            End Set
        End Property
    End Class

    Public Class ListPickerItem
        Inherits FrameworkElement
        Public Property Content As Object
    End Class
End Namespace

Namespace Microsoft.Phone.Shell
    Public Class ApplicationBar
        Public ReadOnly Property Buttons As New List(Of ApplicationBarMenuItem)
        Public ReadOnly Property MenuItems As New List(Of ApplicationBarMenuItem)
    End Class

    Public Class ApplicationBarMenuItem
        Public Property Text As String
        Public Event Click As EventHandler

        Public Sub New(Optional text As String = Nothing)
            Me.Text = text
        End Sub

        ' The phone calls this when the user taps the item.
        Public Sub Tap()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ' Its icon is not drawn.
    Public Class ApplicationBarIconButton
        Inherits ApplicationBarMenuItem

        Public Sub New(iconUri As Uri)
        End Sub
    End Class
End Namespace
