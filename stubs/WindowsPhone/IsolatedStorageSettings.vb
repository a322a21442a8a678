' A plain stand-in for the phone's IsolatedStorageSettings: a dictionary that Save writes to the
' user's isolated store, one "key, type, value" line each, and that the next start reads back.
Namespace System.IO.IsolatedStorage
    Public Class IsolatedStorageSettings
        Inherits Dictionary(Of String, Object)
        Private Const FileName As String = "ApplicationSettings.txt"
        Private Shared current As IsolatedStorageSettings

        Public Shared ReadOnly Property ApplicationSettings As IsolatedStorageSettings
            Get
                If current Is Nothing Then current = Load()
                Return current
            End Get
        End Property

        Private Shared Function Load() As IsolatedStorageSettings
            Dim settings As New IsolatedStorageSettings()
            Using store = IsolatedStorageFile.GetUserStoreForDomain()
                If Not store.FileExists(FileName) Then Return settings
                Using reader As New StreamReader(store.OpenFile(FileName, FileMode.Open))
                    Do While reader.Peek() >= 0
                        Dim parts = reader.ReadLine().Split(ControlChars.Tab)
                        settings(parts(0)) = Convert.ChangeType(parts(2), Type.GetType(parts(1)), Globalization.CultureInfo.InvariantCulture)
                    Loop
                End Using
            End Using
            Return settings
        End Function

        Public Sub Save()
            Using store = IsolatedStorageFile.GetUserStoreForDomain(), writer As New StreamWriter(store.CreateFile(FileName))
                For Each pair In Me
                    ' Values are stored as invariant text and read back through
                    ' Convert.ChangeType, so only convertible types survive and a Date loses its
                    ' fractional seconds, unlike the phone's class, which serializes them.
                    writer.WriteLine(String.Join(ControlChars.Tab, pair.Key, pair.Value.GetType().FullName, Convert.ToString(pair.Value, Globalization.CultureInfo.InvariantCulture)))
                Next
            End Using
        End Sub
    End Class
End Namespace
