Imports System.Windows.Forms
Imports System.Reflection

Public NotInheritable Class VersionInfo

#Region " Standard Implementation"

    ''' <summary>
    ''' Update label with version of the executing assembly
    ''' </summary>
    ''' <param name="lab"></param>
    Public Shared Sub SetVersionLabel(ByRef lab As Label)
        lab.Text = GetVersionText()
    End Sub

    ''' <summary>
    ''' Obtiain version in readable format
    ''' </summary>
    Public Shared Function GetVersionText() As String
        Return String.Format("Version: {0}", GetEntryAssemblyVersion())
    End Function

    ''' <summary>
    ''' Obtain file version of executing assembly
    ''' </summary>
    Private Shared Function GetEntryAssemblyVersion() As String
        ' Reads the version resource of the assembly holding this class, which is not always the
        ' program that was started. Nothing without a version resource, leaving "Version: " alone.
        Return FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).FileVersion
    End Function

#End Region

End Class
