Option Strict On
Option Explicit On
Option Infer Off
Imports Newtonsoft.Json
Imports System.IO

''' <summary> Configuration settings storages </summary>
Public NotInheritable Class DocumentManager
    ''' <summary> Config file state change delegate </summary>
    Public Delegate Sub StateChangedHandler(ByVal isReg As Boolean)

    ''' <summary> Event for config file state change </summary>
    Public Shared Event StateChanged As StateChangedHandler

    ''' <summary> Currently registered config file full path </summary>
    Private Shared msCurrentCfgFullPath As String = String.Empty

    ''' <summary> Is config file saved ? </summary>
    Private Shared mbIsSaved As Boolean = True

    ''' <summary> Resets the current document by clearing its path </summary>
    Public Shared Sub ResetDocument()
        ' This goes through SetCurrentPath with an empty path, so the draft file is deleted, the
        ' state goes back to saved and StateChanged is raised.
        ClearPath()
    End Sub

    ''' <summary> Is register file exists ? </summary>
    ''' <param name="vsFullPath"></param>
    ''' <returns></returns>
    Private Shared Function PrIsRegFileExists(ByVal vsFullPath As String) As Boolean
        ' File.Exists returns False for an empty path, so having no current file reads the same as
        ' a missing file.
        If Not File.Exists(vsFullPath) Then Return False

        Return True
    End Function

    ''' <summary> Loads register file setting </summary>
    ''' <param name="vsMessage">Message to population </param>
    ''' <param name="vObjOut">Config Object output containing loaded data </param>
    ''' <returns>TRUE for success, otherwise FALSE</returns>
    Public Shared Function TryReadSettings(ByRef vsMessage As String,
                                           ByRef vObjOut As DeviceConfig) As Boolean
        ' Gets the temporary register file fullpath
        Dim sRegFullPath As String = String.Empty

        ' The draft in the temp folder takes precedence; the current config file is read only when
        ' no draft exists. sRegFullPath is declared outside the Try so the error message can name
        ' the file being read.
        Try
            ' Gets temporary register file fullpath
            sRegFullPath = PrGetRegFileFullPath()

            ' Register file register checking
            If Not PrIsRegFileExists(sRegFullPath) Then
                ' If gets a bad path, use the current config file
                sRegFullPath = GetCurrentPath()

                ' Check if gets file exists
                If Not PrIsRegFileExists(sRegFullPath) Then
                    ' When no current file is set, the path appended here is empty.
                    vsMessage = My.Resources.sReadFileIncorrectRegistered + sRegFullPath

                    Return False
                End If
            End If

            ' If no error occur, open file
            Using oStreamR As StreamReader =
                New StreamReader(sRegFullPath,
                                 System.Text.Encoding.UTF8)

                ' Read all file and create setting object
                Dim sJson As String = oStreamR.ReadToEnd()

                ' vObjOut is assigned only here; on any failure it keeps whatever the caller
                ' passed in.
                vObjOut = JsonConvert.DeserializeObject(Of DeviceConfig)(sJson)
            End Using
        Catch ex As Exception
            ' Set the message and return FALSE
            vsMessage = My.Resources.sReadFileErrorIntro + sRegFullPath

            Return False
        End Try

        Return True
    End Function

    ''' <summary> Saves register file setting </summary>
    ''' <param name="vsMessage">Message to population </param>
    ''' <param name="vbKeepCurrentPath">Saves to current file if any, otherwise asks for a path</param>
    ''' <param name="vbIsCancelled">Set to TRUE if user cancelled the path choice</param>
    ''' <returns>TRUE for success or user cancel, otherwise FALSE</returns>
    Public Shared Function TrySave(ByRef vsMessage As String,
                                   ByVal vbKeepCurrentPath As Boolean,
                                   ByRef vbIsCancelled As Boolean) As Boolean
        Dim sFullPath As String
        Dim oCfgObj As DeviceConfig

        Try
            ' Gets current config file path
            sFullPath = GetCurrentPath()

            ' Asks user for a path if none is set or if "save as" is requested
            If Not vbKeepCurrentPath OrElse
                sFullPath = String.Empty Then
                ' A cancelled dialog reports success with vbIsCancelled set, so callers must test
                ' that flag before treating the file as written.
                If Not PrCreateFilePathWithUserPath(sFullPath) Then
                    vbIsCancelled = True

                    Return True
                End If
            End If

            ' Loads current settings, or gets new ones
            Dim sLoadMessage As String = String.Empty
            oCfgObj = Nothing
            ' The draft is read first, so the file gets the last SaveDraft content if there is
            ' any, otherwise the current file re-read. If both fail to read, an empty DeviceConfig
            ' is written.
            If Not TryReadSettings(sLoadMessage,
                                   oCfgObj) Then
                oCfgObj = New DeviceConfig
            End If

            ' Save file
            If Not PrCfgSaveToFile(vsMessage,
                                   sFullPath,
                                   oCfgObj) Then
                ' Leaving before SetCurrentPath keeps the draft and the old path, so unsaved edits
                ' survive a failed write. SetCurrentPath deletes the draft, so it must stay after
                ' the write.
                Return False
            End If

            ' Stores current config file fullpath
            SetCurrentPath(sFullPath)
        Catch ex As Exception
            vsMessage = String.Format(My.Resources.sWriteFailedText,
                                      ex.Message)

            Return False
        End Try

        Return True
    End Function

    ''' <summary> Saves settings to the temporary register file </summary>
    ''' <param name="vObjSrc">Object to dump </param>
    ''' <returns>TRUE for success, otherwise FALSE</returns>
    Public Shared Function SaveDraft(ByVal vObjSrc As DeviceConfig) As Boolean
        ' The failure text from PrCfgSaveToFile is dropped; callers only get the Boolean.
        Dim sMessage As String = String.Empty

        If Not PrCfgSaveToFile(sMessage,
                               PrGetRegFileFullPath(),
                               vObjSrc) Then
            Return False
        End If

        ' Data is no more saved in the config file
        mbIsSaved = False
        ' False here also means the path did not change, the same value SetCurrentPath raises for
        ' an unchanged path.
        RaiseEvent StateChanged(False)

        Return True
    End Function

    ''' <summary> Save config object to file </summary>
    ''' <param name="vsMessage">Message to population </param>
    ''' <param name="vsFullPath">File full path </param>
    ''' <param name="vObjSrc">Object to dump </param>
    ''' <returns>TRUE for success, otherwise FALSE</returns>
    Private Shared Function PrCfgSaveToFile(ByRef vsMessage As String,
                                            ByVal vsFullPath As String,
                                            ByVal vObjSrc As DeviceConfig) As Boolean
        Try
            ' Json save file
            Dim oSrlSetting As New JsonSerializerSettings
            ' Null members are left out of the file; on reading, they keep the defaults
            ' DeviceConfig gives them.
            oSrlSetting.NullValueHandling = NullValueHandling.Ignore
            ' Enums are written as names. Json.NET parses enum names by default, so
            ' TryReadSettings needs no matching converter.
            oSrlSetting.Converters.Add(New Newtonsoft.Json.Converters.StringEnumConverter())

            ' Serialises content to string
            Dim sJson As String = JsonConvert.SerializeObject(vObjSrc,
                                                              Formatting.Indented,
                                                              oSrlSetting)

            ' Creates file output
            Using oSWriter As New StreamWriter(vsFullPath,
                                               False,
                                               System.Text.Encoding.UTF8)
                ' Writes content to file
                oSWriter.Write(sJson)
            End Using
        Catch ex As Exception
            ' On error, no save
            vsMessage = String.Format(My.Resources.sWriteFailedText,
                                      ex.Message)

            Return False
        End Try

        Return True
    End Function

    ''' <summary> Resets config settings </summary>
    Private Shared Sub Reset()
        ' Every path change and every save lands here, so the draft is discarded even when the
        ' path stays the same. File.Delete raises no error when the draft does not exist.
        mbIsSaved = True

        ' Deletes file
        File.Delete(PrGetRegFileFullPath())
    End Sub

    ''' <summary> Gets current config file </summary>
    ''' <returns>Current config file, empty string if none</returns>
    Public Shared Function GetCurrentPath() As String
        Return msCurrentCfgFullPath
    End Function

    ''' <summary> Gets current config file directory </summary>
    ''' <returns>Current config file directory, empty string if none</returns>
    Public Shared Function GetCurrentDirectory() As String
        Dim sFilePath As String = GetCurrentPath()
        ' Path.GetDirectoryName rejects an empty string on .NET Framework, hence the early return.
        If sFilePath = String.Empty Then Return String.Empty

        Return Path.GetDirectoryName(sFilePath)
    End Function

    ''' <summary> Gets current config file name </summary>
    ''' <returns>Current config file name, empty string if none</returns>
    Public Shared Function GetCurrentFileName() As String
        Dim sFilePath As String = GetCurrentPath()
        If sFilePath = String.Empty Then Return String.Empty

        Return Path.GetFileName(sFilePath)
    End Function

    ''' <summary> Gets config file register path </summary>
    ''' <returns>Config file register path</returns>
    Private Shared Function PrGetRegFileFullPath() As String
        ' GetTempPath ends with a separator, so plain concatenation gives a full file path. The
        ' name is fixed, so all instances sharing this temp folder share one draft.
        Return System.IO.Path.GetTempPath() + My.Resources.sRegFileName
    End Function

    ''' <summary> Sets config file path </summary>
    ''' <param name="vsFilePath">Config file path </param>
    Public Shared Sub SetCurrentPath(ByVal vsFilePath As String)
        ' The event always fires, even for the same path; its argument is True only when the
        ' stored path actually changed.
        Dim bPathModified As Boolean = False

        ' Register result
        If msCurrentCfgFullPath <> vsFilePath Then
            ' New path is different from stored path
            msCurrentCfgFullPath = vsFilePath

            bPathModified = True
        End If

        ' Force a calling to file register file
        Reset()

        ' Emit update event
        RaiseEvent StateChanged(bPathModified)
    End Sub

    ''' <summary> Clear config file path</summary>
    Public Shared Sub ClearPath()
        SetCurrentPath(String.Empty)
    End Sub

    ''' <summary> Asks user for a config file and registers it as current </summary>
    ''' <param name="vsMessage">Message to population </param>
    ''' <param name="vsOutDlgRes">Set to TRUE if user cancelled the dialog </param>
    ''' <returns>TRUE for success or user cancel, otherwise FALSE</returns>
    Public Shared Function TryOpenFile(ByRef vsMessage As String,
                                       ByRef vsOutDlgRes As Boolean) As Boolean
        Try
            Dim sOutFilePath As String = String.Empty

            Using oOpenDlg As New OpenFileDialog()
                With oOpenDlg
                    .Filter = My.Resources.sModFileTypeJcfg
                    .Title = My.Resources.sOpenFile

                    ' Add some starting default values
                    .RestoreDirectory = True
                    ' File.Exists filters out both an empty path and a file removed since, before
                    ' GetDirectoryName is called.
                    If File.Exists(GetCurrentPath()) Then
                        .InitialDirectory = Path.GetDirectoryName(GetCurrentPath())
                    End If

                    ' Get user path or nothing
                    If .ShowDialog() = DialogResult.OK Then
                        sOutFilePath = .FileName
                    Else
                        ' Cancel keeps the current path and the draft. Choosing a file, even the
                        ' current one, goes through SetCurrentPath and deletes the draft.
                        vsOutDlgRes = True

                        Return True
                    End If
                End With
            End Using

            ' Register file path
            SetCurrentPath(sOutFilePath)
        Catch ex As Exception
            vsMessage = String.Format(My.Resources.sFailedToOpenText,
                                      ex.Message)

            Return False
        End Try

        Return True
    End Function

    ''' <summary> Creates config file register path using SaveFile dialog </summary>
    ''' <param name="vsOutFilePath">Output file path </param>
    ''' <returns>TRUE if user chose a path, otherwise FALSE</returns>
    Private Shared Function PrCreateFilePathWithUserPath(ByRef vsOutFilePath As String) As Boolean
        ' Saving an existing config file
        Using oSaveDlg As New SaveFileDialog()
            With oSaveDlg
                Dim sDefaultFileName As String

                sDefaultFileName = GetCurrentFileName()
                ' Save As offers the current file name when there is one.
                If sDefaultFileName = String.Empty Then sDefaultFileName = My.Resources.sDefaultFileNameCfg

                ' Prepares dialog
                .RestoreDirectory = True
                .FileName = sDefaultFileName
                .Filter = My.Resources.sModFileTypeJcfg

                ' Forces init directory from current file
                If File.Exists(GetCurrentPath()) Then
                    .InitialDirectory = Path.GetDirectoryName(GetCurrentPath())
                End If

                If .ShowDialog() = DialogResult.OK Then
                    ' If gets a path, store it
                    vsOutFilePath = .FileName
                Else
                    Return False
                End If
            End With
        End Using

        Return True
    End Function

    ''' <summary> Checks that the connexion object list is not empty </summary>
    ''' <param name="vsMessage">Message to population if empty </param>
    ''' <param name="voList">List container to check</param>
    ''' <returns>FALSE if nothing or empty, TRUE otherwise</returns>
    Public Shared Function ValidateEntries(ByRef vsMessage As String,
                                           ByVal voList As List(Of ModbusEndpoint)) As Boolean
        ' Nothing and an empty list give the same message, here and in ValidateFields.
        If IsNothing(voList) Then
            vsMessage = My.Resources.sErrEmptyList
            Return False
        End If

        If voList.Count < 1 Then
            vsMessage = My.Resources.sErrEmptyList
            Return False
        End If

        Return True
    End Function

    ''' <summary> Checks that the transmitter object list is not empty </summary>
    ''' <param name="vsMessage">Message to population if empty </param>
    ''' <param name="voList">List container to check</param>
    ''' <returns>FALSE if nothing or empty, TRUE otherwise</returns>
    Public Shared Function ValidateFields(ByRef vsMessage As String,
                                          ByVal voList As List(Of DeviceGroup)) As Boolean
        If IsNothing(voList) Then
            vsMessage = My.Resources.sErrEmptyList
            Return False
        End If

        If voList.Count < 1 Then
            vsMessage = My.Resources.sErrEmptyList
            Return False
        End If

        Return True
    End Function

    ''' <summary> Is data saved ? </summary>
    ''' <returns>TRUE is saved, FALSE otherwise</returns>
    Public Shared Function IsTemporary() As Boolean
        ' This returns True when no draft has been written since the last path change or save, and
        ' False after SaveDraft.
        Return mbIsSaved
    End Function
End Class
