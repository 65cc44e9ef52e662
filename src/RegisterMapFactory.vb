''' <summary>
''' Builds string-to-string maps whose keys and values are all looked up through StringResolver.
''' CreateMap fills a fresh dictionary through one of two loaders chosen by _isSafeEnabled. Both
''' loaders add the same three keys and the same first value, and they differ only in the second and
''' third values. CreateBaseDefaults returns a separate one-entry map, and each call to either
''' method builds a new dictionary.
''' </summary>
Public NotInheritable Class RegisterMapFactory
  Private Shared ReadOnly _isSafeEnabled As Boolean = True

  Public Shared Function CreateBaseDefaults() As Dictionary(Of String, String)
    Dim defaults As New Dictionary(Of String, String)
    defaults.Add(StringResolver.GetString(-1407428902), StringResolver.GetString(-1407429085))

    Return defaults
  End Function

  Public Shared Function CreateMap() As Dictionary(Of String, String)
    Dim byteDictionary As New Dictionary(Of String, String)

    If _isSafeEnabled Then
      LoadSafeEnumDictionary(byteDictionary)
    Else
      LoadNoSafeEnumDictionary(byteDictionary)
    End If

    Return byteDictionary
  End Function

  ''' <summary>
  ''' Dictionary.Add throws on a duplicate key, so both loaders expect the empty map that CreateMap
  ''' passes them.
  ''' </summary>
  Private Shared Sub LoadSafeEnumDictionary(ByRef byteDictionary As Dictionary(Of String, String))
    byteDictionary.Add(StringResolver.GetString(-1407429062), StringResolver.GetString(-1407429089))
    byteDictionary.Add(StringResolver.GetString(-1407429098), StringResolver.GetString(-1407429017))
    byteDictionary.Add(StringResolver.GetString(-1407429003), StringResolver.GetString(-1407429026))
  End Sub


  Private Shared Sub LoadNoSafeEnumDictionary(ByRef byteDictionary As Dictionary(Of String, String))
    byteDictionary.Add(StringResolver.GetString(-1407429062), StringResolver.GetString(-1407429089))
    byteDictionary.Add(StringResolver.GetString(-1407429098), StringResolver.GetString(-1407429212))
    byteDictionary.Add(StringResolver.GetString(-1407429003), StringResolver.GetString(-1407429196))
  End Sub
End Class
