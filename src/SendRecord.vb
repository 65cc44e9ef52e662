''' <summary>
''' Holds one key and two ids and renders them as a one-element JSON array.
''' </summary>
Public NotInheritable Class SendRecord

	''' <summary>
	''' The ids start at -1 and the key empty until the setters run.
	''' </summary>
	Public Sub New()
		_Key = String.Empty
		_DevId = -1
		_BaseId = -1
	End Sub

	Public Sub SetLabel(ByVal key As String)
		_Key = key
	End Sub

	Public Sub SetRawValue(ByVal devid As Integer)
		_DevId = devid
	End Sub

	Public Sub SetRawCount(ByVal baseid As Integer)
		_BaseId = baseid
	End Sub

	Public Function GetLabel() As String
		Return _Key
	End Function

	Public Function GetRawValue() As Integer
		Return _DevId
	End Function

	Public Function GetRawCount() As Integer
		Return _BaseId
	End Function

	Public Function Describe() As String
		Dim JsonString As String

		' Doubled braces are literal braces in String.Format, so key "a", 5, 7 gives [{"Key":"a",
		' "DevId":5, "BaseId":7, "Values":{}}].
		JsonString = String.Format("[{{""Key"":""{0}"", ""DevId"":{1}, ""BaseId"":{2}, ""Values"":{{}}}}]", _Key, _DevId, _BaseId)

		Return JsonString

	End Function

	Private _Key As String
	Private _DevId As Integer
	Private _BaseId As Integer

End Class
