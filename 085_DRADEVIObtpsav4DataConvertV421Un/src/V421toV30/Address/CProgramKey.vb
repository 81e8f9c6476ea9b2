' Converts program key collections and single keys from v4.21 to v3.0 through a v3.1 intermediate,
' chaining the V421toV31 and V31toV30 CProgramKey converters. Neither overload keeps state or
' changes the result of the second step.
Namespace V421toV30.Address
	Public Class CProgramKey
		''' <param name="sourceList">変換元コレクションクラス</param>
		Public Shared Function Convert(ByVal sourceList As v4.DataObjectV421.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
			Dim paramListV31 As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
			paramListV31 = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CProgramKey.Convert(sourceList)

			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CProgramKey.Convert(paramListV31)
		End Function

		''' <param name="source">変換元クラス</param>
		Public Shared Function Convert(ByVal source As v4.DataObjectV421.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
			' Same two-step chain for one key, where the v3.1 object exists only as the input to
			' the second step.
			Dim destV31 As v3.DataObjectV31.Device.Address.CProgramKey = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CProgramKey.Convert(source)

			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destV31)
		End Function
	End Class

End Namespace
