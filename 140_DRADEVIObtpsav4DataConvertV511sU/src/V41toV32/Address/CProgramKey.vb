' Converts CProgramKey data from V41 to V32. Each Convert overload, one for the whole collection
' and one for a single key, hands its argument to ConvertAddress.CProgramKey and returns that
' result untouched.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V41Address = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports ConvertAddress = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.Address

Namespace V41toV32.Address

Public Class CProgramKey

#Region " Public Methods "

	''coverity対応
	Public Shared Function Convert(ByVal sourceList As V41Address.CProgramKeyCollection) As V32Address.CProgramKeyCollection
		Convert = ConvertAddress.CProgramKey.Convert(sourceList)
	End Function

	Public Shared Function Convert(ByVal source As V41Address.CProgramKey) As V32Address.CProgramKey
		Convert = ConvertAddress.CProgramKey.Convert(source)
	End Function


#End Region

End Class
End Namespace
