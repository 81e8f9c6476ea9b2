' Converts IP-filtering settings and their address ranges from the v5211 model to v2.0. Each value
' passes through v5211toV30, V30toV23 and V23toV20 in that order, with the v23 form held in a
' local before the last step.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace v5211toV20.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem( _
            v5211toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                Nothing)
			Return V23toV20.Admin.CIPFiltering.ConvertItem(tmpItem, dest)

		End Function



		''' <summary>
		''' The address-range list follows the same three-step chain but takes no destination
		''' object, so the v2.0 list is whatever the final step returns.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList( _
            v5211toV30.Admin.CIPFiltering.ConvertList(sourceList))
			Return V23toV20.Admin.CIPFiltering.ConvertList(tmpList)
		End Function


	End Class
End Namespace
