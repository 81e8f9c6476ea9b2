' Converts V42 IP-filtering settings and their filtering address range into V345 form by
' delegating to the UnityToUnity.V42toV345.Admin converter.
Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV345.Admin

Namespace V42toV345.Admin

Public Class CIPFiltering

#Region "Address Book Class"

	''' <summary>
	''' dest is ByRef and is forwarded ByRef, so any object the delegate assigns to it reaches the
	''' caller's variable as well as the return value.
	''' </summary>
	Public Shared Function ConvertItem( _
			ByVal source As Connect.CIPFiltering _
			, ByRef dest As Mk.CIPFiltering _
			) As Mk.CIPFiltering
		Return Cvt.CIPFiltering.ConvertItem(source, dest)
	End Function

#End Region

#Region "Address Book Range Class Convert"

	Public Shared Function ConvertList( _
			ByVal sourceList As Connect.Parameter.CFilteringAddressRange _
		) As Mk.Parameter.CFilteringAddressRange
		Return Cvt.CIPFiltering.ConvertList(sourceList)
	End Function

#End Region

End Class

End Namespace
