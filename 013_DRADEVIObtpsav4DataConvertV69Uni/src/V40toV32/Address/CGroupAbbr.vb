' Converts V40 group abbreviated address records, one at a time or as a collection, to V32 by
' forwarding to the CGroupAbbr converter in the v4 V40 conversion library; the overload is chosen
' by argument type.
Namespace V40toV32.Address
Public Class CGroupAbbr

#Region " V40toV32 "
	Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CGroupAbbrCollection _
								   ) As v3.DataObjectV32.Device.Address.CGroupAbbrCollection
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList)
	End Function

	Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CGroupAbbr _
									 ) As v3.DataObjectV32.Device.Address.CGroupAbbr
		Return v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source)
	End Function

#End Region

End Class
End Namespace
