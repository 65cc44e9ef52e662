' Builds a single shared key/value table of application settings the first time any value is
' requested, and answers lookups from it. Three sources are merged in a fixed order: the base
' defaults, then a text file beside the executable, then a second generated map. Each later source
' overwrites earlier keys. Reading the file is best-effort. A missing or unreadable file only
' leaves the defaults and the generated map in place.
Imports System.IO

Public NotInheritable Class AppSettings

    ''' <summary>
    ''' Stays Nothing until the first lookup fills it, and is never rebuilt afterwards, so file
    ''' changes made later are not seen.
    ''' </summary>
    Private Shared gAppConfig As Dictionary(Of String, String) 'Appファイルの設定値リスト

    ''' <summary>
    ''' The private constructor keeps callers on the shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    'アプリケーションの設定ファイル名
    Private Shared Function _GetAppConfigFname() As String
        ' Plain concatenation with no separator inserted, so the resolved suffix decides the file
        ' name and its position relative to the startup folder.
        Return System.Windows.Forms.Application.StartupPath + StringResolver.GetString(-1407428967)
    End Function


    '----------------------------------------------------------------------------------------
    '
    '   全てのConfigファイルより全設定項目を読み込み
    '
    '----------------------------------------------------------------------------------------
    Private Shared Sub _ReadConfig()

        ' Only the first call loads anything; every later call returns here at once.
        If Not IsNothing(gAppConfig) Then Return

        gAppConfig = New Dictionary(Of String, String)

        ' Defaults go in first so that both the file and the generated map can override them.
        Dim utilconf = RegisterMapFactory.CreateBaseDefaults()
        For Each iter In utilconf
            _InsertAppConfigElement(iter.Key, iter.Value)
        Next

        'アプリケーションconfigファイル	の設定値を取得
        _ReadAppConfig()

        ' Inserted last, so for a key present in all three sources this map's value wins. For
        ' example, defaults A=1, file A=2 and map A=3 leave A=3.
        Dim subconf = RegisterMapFactory.CreateMap()
        For Each iter In subconf
            _InsertAppConfigElement(iter.Key, iter.Value)
        Next
    End Sub

    '----------------------------------------------------------------------------------------
    '
    '   設定変数の追加
    '
    '----------------------------------------------------------------------------------------
    Private Shared Function _InsertAppConfigElement(ByVal key As String, ByVal val As String) As Boolean

        'キーが一致したら、上書き
        If (gAppConfig.ContainsKey(key)) Then gAppConfig.Remove(key)

        'リストに追加
        gAppConfig.Add(key, val)

        Return True
    End Function

    '----------------------------------------------------------------------------------------
    '
    '   アプリケーションconfigファイルの読み込み
    '
    '----------------------------------------------------------------------------------------
    Private Shared Function _ReadAppConfig() As Boolean
        Dim line As String
        Dim parts As String()
        Dim reader As StreamReader
        Dim skip As Boolean
        ' The False results of this function are ignored by _ReadConfig, so failures here only
        ' drop file values.
        Dim path As String = _GetAppConfigFname()

        reader = Nothing
        Try
            If Not File.Exists(path) Then
                Return False
            End If

            reader = New StreamReader(path, System.Text.Encoding.Default)
            skip = False

            ' Peek returns -1 at end of stream, which ends the loop.
            While Not (reader.Peek() = -1)
                line = reader.ReadLine()
                ' Every occurrence of the resolved text is removed from the line before trimming.
                line = line.Replace(StringResolver.GetString(-1407428889), String.Empty)
                line = line.Trim()

                ' Blank lines, and lines whose first two characters equal the resolved marker, are
                ' ignored.
                If line = String.Empty Or Left(line, 2) = StringResolver.GetString(-1407428865) Then
                    Continue While
                End If

                ' The start marker sets skip and falls through, so the marker line itself is also
                ' dropped by the skip check below. The end marker is tested before that check, so
                ' it still takes effect inside a skipped block.
                If line = StringResolver.GetString(-1407428874) Then
                    skip = True
                ElseIf line = StringResolver.GetString(-1407428915) Then
                    skip = False
                    Continue While
                End If

                If skip Then
                    Continue While
                End If

                ' Everything from the first occurrence of the resolved text onward is cut off
                ' before the line is split.
                If line.Contains(StringResolver.GetString(-1407428924)) Then
                    Dim pos As Integer = line.IndexOf(StringResolver.GetString(-1407428924))
                    line = Left(line, pos)
                End If

                ' Only the first two pieces are used, so "a=b=c" stores key a with value b. A line
                ' with no '=' yields one piece, and indexing piece 1 throws. Reading then ends in
                ' the catch, and the entries already inserted remain.
                parts = line.Split(New Char() {"="c})
                parts(0) = parts(0).Trim()
                parts(1) = parts(1).Trim()
                _InsertAppConfigElement(parts(0), parts(1))
            End While

        Catch ex As Exception
            ' Any exception ends the read with the table holding whatever was inserted up to that
            ' point.
            Return False
        Finally
            ' The reader is closed on every exit path, including the early returns inside the Try.
            If Not IsNothing(reader) Then
                reader.Close()
            End If
        End Try

        Return True
    End Function


#Region "設定値取得系関数"

    '----------------------------------------------------------------------------------------
    '
    '   設定値の読み込み
    '
    '----------------------------------------------------------------------------------------
    Public Shared Function TryGetValue(ByVal param As String, ByRef Value As String) As Boolean

        _ReadConfig()

        If Not gAppConfig.ContainsKey(param) Then
            Return False
        End If

        ' Value is only written when the key exists, so a missing key leaves the caller's variable
        ' as it was.
        Value = gAppConfig(param)
        Return True
    End Function


    Public Shared Function TryGetInt(ByVal param As String, ByRef Value As Integer) As Boolean

        _ReadConfig()

        If Not gAppConfig.ContainsKey(param) Then
            Return False
        End If

        Dim val As String = gAppConfig(param)
        ' When the key exists but the text is not a whole number, TryParse sets Value to 0. For
        ' example, "12a" gives False with Value 0, while a missing key leaves Value unchanged.
        If Not Integer.TryParse(val, Value) Then
            Return False
        End If

        Return True
    End Function

#End Region


    Public Function GetFlag() As Object
        Return True
    End Function
End Class
