' Converts V40 program key records, one at a time or as a collection, to V32 by forwarding to the
' CProgramKey converter in the v4 V40 conversion library; the overload is chosen by argument type.
Namespace V40toV32.Address
Public Class CProgramKey

#Region " V40toV32 "
	Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CProgramKeyCollection _
								   ) As v3.DataObjectV32.Device.Address.CProgramKeyCollection
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList)
	End Function

	Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CProgramKey _
								  ) As v3.DataObjectV32.Device.Address.CProgramKey
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source)
	End Function
#End Region

End Class
End Namespace
