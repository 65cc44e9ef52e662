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
Friend Module Resources2

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SigfoxModbusGW.Resources", GetType(Resources2).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    Friend Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    Friend Sub SetResourceCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    Friend ReadOnly Property sDecimal() As String
        Get
            Return GetResourceManager().GetString("sDecimal", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sHexa() As String
        Get
            Return GetResourceManager().GetString("sHexa", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sDefaultFileNameCfg() As String
        Get
            Return GetResourceManager().GetString("sDefaultFileNameCfg", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sErrEmptyList() As String
        Get
            Return GetResourceManager().GetString("sErrEmptyList", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sFailedToOpenText() As String
        Get
            Return GetResourceManager().GetString("sFailedToOpenText", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sModFileTypeJcfg() As String
        Get
            Return GetResourceManager().GetString("sModFileTypeJcfg", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sOpenFile() As String
        Get
            Return GetResourceManager().GetString("sOpenFile", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sReadFileErrorIntro() As String
        Get
            Return GetResourceManager().GetString("sReadFileErrorIntro", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sReadFileIncorrectRegistered() As String
        Get
            Return GetResourceManager().GetString("sReadFileIncorrectRegistered", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sRegFileName() As String
        Get
            Return GetResourceManager().GetString("sRegFileName", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property sWriteFailedText() As String
        Get
            Return GetResourceManager().GetString("sWriteFailedText", resourceCulture)
        End Get
    End Property
End Module

End Namespace
