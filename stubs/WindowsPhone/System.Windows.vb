' A plain stand-in for the phone's System.Windows types that the app calls: the application, the
' elements that its pages name, brushes, navigation and the message box. It shows nothing itself;
' stubs/Phone prints the pages on a console.
Namespace System.Windows

    Public Class Application
        Public Shared Property Current As Application
        Public Property RootVisual As Object

        Public Sub New()
            Current = Me
        End Sub

        Public Shared Sub LoadComponent(component As Object, resourceLocator As Uri)
            Dim path As String = resourceLocator.OriginalString
            Build(component, ReadXaml(component.GetType().Assembly, path.Substring(path.LastIndexOf("/"c) + 1)))
        End Sub

        ' The app embeds each .xaml under its own file name.
        Friend Shared Function ReadXaml(assembly As Reflection.Assembly, fileName As String) As XElement
            Using stream = assembly.GetManifestResourceStream(fileName)
                Return XElement.Load(stream)
            End Using
        End Function

        ' Makes an element of each child by its element name and sets its x:Name and plain string
        ' attributes, such as Text; property elements such as Grid.RowDefinitions, and styles, are
        ' passed over.
        Private Shared Sub Build(element As FrameworkElement, xaml As XElement)
            For Each attribute In xaml.Attributes()
                Dim p = element.GetType().GetProperty(attribute.Name.LocalName)
                If p IsNot Nothing AndAlso p.PropertyType Is GetType(String) Then p.SetValue(element, attribute.Value)
            Next
            For Each child In xaml.Elements().Where(Function(e) Not e.Name.LocalName.Contains("."))
                Dim childElement As FrameworkElement = Activator.CreateInstance(GetType(Application).Assembly.GetTypes().First(Function(t) t.Name = child.Name.LocalName))
                Build(childElement, child)
                element.Children.Add(childElement)
            Next
        End Sub
    End Class

    Public Class FrameworkElement
        Public Property Name As String
        Public ReadOnly Property Children As New List(Of FrameworkElement)

        Public Function FindName(name As String) As Object
            If Me.Name = name Then Return Me
            For Each child In Children
                Dim found = child.FindName(name)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function
    End Class

    Public Enum MessageBoxButton
        OK
        OKCancel
    End Enum

    Public Enum MessageBoxResult
        OK
        Cancel
    End Enum

    ' Prints the caption and text; with OKCancel it reads the answer, ok or cancel, as a line of
    ' standard input.
    Public Class MessageBox
        Public Shared Function Show(messageBoxText As String, caption As String, button As MessageBoxButton) As MessageBoxResult
            Console.WriteLine("[" & caption & "] " & messageBoxText)
            If button = MessageBoxButton.OK Then Return MessageBoxResult.OK
            Console.WriteLine("ok or cancel?")
            Return If(Console.ReadLine()?.Trim() = "ok", MessageBoxResult.OK, MessageBoxResult.Cancel)
        End Function
    End Class
End Namespace

Namespace System.Windows.Controls
    Public Class Grid
        Inherits FrameworkElement
        Public Property Background As Media.Brush
    End Class

    Public Class StackPanel
        Inherits FrameworkElement
    End Class

    Public Class TextBlock
        Inherits FrameworkElement
        Public Property Text As String
    End Class

    Public Class SelectionChangedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace System.Windows.Media
    Public Structure Color
        Public A, R, G, B As Byte

        Public Shared Function FromArgb(a As Byte, r As Byte, g As Byte, b As Byte) As Color
            Return New Color With {.A = a, .R = r, .G = g, .B = b}
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", A, R, G, B)
        End Function
    End Structure

    Public Class Brush
    End Class

    Public Class SolidColorBrush
        Inherits Brush
        Public Property Color As Color

        Public Sub New(color As Color)
            Me.Color = color
        End Sub
    End Class
End Namespace

Namespace System.Windows.Navigation
    Public Class NavigationService
        Private ReadOnly frame As Microsoft.Phone.Controls.PhoneApplicationFrame

        Public Sub New(frame As Microsoft.Phone.Controls.PhoneApplicationFrame)
            Me.frame = frame
        End Sub

        Public Function Navigate(source As Uri) As Boolean
            Return frame.Navigate(source)
        End Function

        Public Sub GoBack()
            frame.GoBack()
        End Sub
    End Class

    Public Class NavigationEventArgs
        Inherits EventArgs
    End Class
End Namespace
