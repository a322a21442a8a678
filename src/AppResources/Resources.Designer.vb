Option Strict On
Option Explicit On


Namespace AppResources
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Public Class Resources
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Months_Pregnancy.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Public Shared ReadOnly Property About() As String
        Get
            Return ResourceManager.GetString("About", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property App() As String
        Get
            Return ResourceManager.GetString("App", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AppName() As String
        Get
            Return ResourceManager.GetString("AppName", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Author() As String
        Get
            Return ResourceManager.GetString("Author", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ButtonDelete() As String
        Get
            Return ResourceManager.GetString("ButtonDelete", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ButtonSave() As String
        Get
            Return ResourceManager.GetString("ButtonSave", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ButtonSetting() As String
        Get
            Return ResourceManager.GetString("ButtonSetting", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ChooseSexLabel() As String
        Get
            Return ResourceManager.GetString("ChooseSexLabel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property DefaultResult() As String
        Get
            Return ResourceManager.GetString("DefaultResult", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf1stMonth() As String
        Get
            Return ResourceManager.GetString("EndOf1stMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf2stMonth() As String
        Get
            Return ResourceManager.GetString("EndOf2stMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf3rdMonth() As String
        Get
            Return ResourceManager.GetString("EndOf3rdMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf4thMonth() As String
        Get
            Return ResourceManager.GetString("EndOf4thMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf5thMonth() As String
        Get
            Return ResourceManager.GetString("EndOf5thMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf6thMonth() As String
        Get
            Return ResourceManager.GetString("EndOf6thMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf7thMonth() As String
        Get
            Return ResourceManager.GetString("EndOf7thMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf8thMonth() As String
        Get
            Return ResourceManager.GetString("EndOf8thMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property EndOf9thMonth() As String
        Get
            Return ResourceManager.GetString("EndOf9thMonth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ExpectedDueDate() As String
        Get
            Return ResourceManager.GetString("ExpectedDueDate", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Female() As String
        Get
            Return ResourceManager.GetString("Female", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property FutureDateError() As String
        Get
            Return ResourceManager.GetString("FutureDateError", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Goals() As String
        Get
            Return ResourceManager.GetString("Goals", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property LastMentruationDateLabel() As String
        Get
            Return ResourceManager.GetString("LastMentruationDateLabel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MainTitle() As String
        Get
            Return ResourceManager.GetString("MainTitle", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Male() As String
        Get
            Return ResourceManager.GetString("Male", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MessageBoxCaption() As String
        Get
            Return ResourceManager.GetString("MessageBoxCaption", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MessageBoxConfirmCaption() As String
        Get
            Return ResourceManager.GetString("MessageBoxConfirmCaption", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property MessageBoxConfirmText() As String
        Get
            Return ResourceManager.GetString("MessageBoxConfirmText", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property NameLabel() As String
        Get
            Return ResourceManager.GetString("NameLabel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property PositiveResult() As String
        Get
            Return ResourceManager.GetString("PositiveResult", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property SettingsTitle() As String
        Get
            Return ResourceManager.GetString("SettingsTitle", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property TooOldDateError() As String
        Get
            Return ResourceManager.GetString("TooOldDateError", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property Undefined() As String
        Get
            Return ResourceManager.GetString("Undefined", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property VersionLabel() As String
        Get
            Return ResourceManager.GetString("VersionLabel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property WebsiteLabel() As String
        Get
            Return ResourceManager.GetString("WebsiteLabel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property WeeksDays() As String
        Get
            Return ResourceManager.GetString("WeeksDays", resourceCulture)
        End Get
    End Property
End Class
End Namespace
