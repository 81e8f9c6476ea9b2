' Converts IP filtering settings from V30 to V20 by passing them through the V23 model. The
' V23-to-V20 converter receives the caller's destination.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV20.Admin
	Public Class CIPFiltering

#Region "Method"

		Public Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V20.Device.AdminSetting.Network.CIPFiltering) As V20.Device.AdminSetting.Network.CIPFiltering
			Return V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' Address ranges take the same two-step path, but with no destination argument, so the
		''' result is always whatever the V23-to-V20 stage returns.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Return V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
		End Function
#End Region

	End Class

End Namespace
