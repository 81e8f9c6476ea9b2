' Forwards IP filtering conversion from V30 to V23 unchanged to the v3 converter library. It
' serves as the first stage of the V30toV20 IP filtering converter.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V30toV23.Admin
	Public Class CIPFiltering

#Region "Method"

		Public Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V23.Device.AdminSetting.Network.CIPFiltering) As V23.Device.AdminSetting.Network.CIPFiltering
			Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' The address range result comes back from the library without any further processing.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
		End Function
#End Region

	End Class
End Namespace
