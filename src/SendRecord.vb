''' <summary>
''' Holds one key, a raw value and a register address, and renders them as a one-element JSON
''' array.
''' </summary>
Public NotInheritable Class SendRecord

	''' <summary>
	''' The value and address start at -1 and the key empty until the setters run.
	''' </summary>
	Public Sub New()
		_Key = String.Empty
		_RawValue = -1
		_Address = -1
	End Sub

	Public Sub SetLabel(ByVal key As String)
		_Key = key
	End Sub

	Public Sub SetRawValue(ByVal value As Integer)
		_RawValue = value
	End Sub

	Public Sub SetAddress(ByVal address As Integer)
		_Address = address
	End Sub

	Public Function GetLabel() As String
		Return _Key
	End Function

	Public Function GetRawValue() As Integer
		Return _RawValue
	End Function

	Public Function GetAddress() As Integer
		Return _Address
	End Function

	Public Function Describe() As String
		Dim JsonString As String

		' Doubled braces are literal braces in String.Format, so key "a", 5, 7 gives [{"Key":"a",
		' "DevId":5, "BaseId":7, "Values":{}}].
		JsonString = String.Format("[{{""Key"":""{0}"", ""DevId"":{1}, ""BaseId"":{2}, ""Values"":{{}}}}]", _Key, _RawValue, _Address)

		Return JsonString

	End Function

	Private _Key As String
	Private _RawValue As Integer
	Private _Address As Integer

End Class
