Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module Resources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SigfoxModbusGW.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all resource lookups using
    '''  this strongly typed resource class.
    '''</summary>
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property

    Friend ReadOnly Property sDecimal() As String
        Get
            Return ResourceManager.GetString("sDecimal", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sHexa() As String
        Get
            Return ResourceManager.GetString("sHexa", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sDefaultFileNameCfg() As String
        Get
            Return ResourceManager.GetString("sDefaultFileNameCfg", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sErrEmptyList() As String
        Get
            Return ResourceManager.GetString("sErrEmptyList", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sFailedToOpenText() As String
        Get
            Return ResourceManager.GetString("sFailedToOpenText", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sModFileTypeJcfg() As String
        Get
            Return ResourceManager.GetString("sModFileTypeJcfg", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sOpenFile() As String
        Get
            Return ResourceManager.GetString("sOpenFile", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sReadFileErrorIntro() As String
        Get
            Return ResourceManager.GetString("sReadFileErrorIntro", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sReadFileIncorrectRegistered() As String
        Get
            Return ResourceManager.GetString("sReadFileIncorrectRegistered", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sRegFileName() As String
        Get
            Return ResourceManager.GetString("sRegFileName", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sWriteFailedText() As String
        Get
            Return ResourceManager.GetString("sWriteFailedText", resourceCulture)
        End Get
    End Property
End Module

End Namespace
