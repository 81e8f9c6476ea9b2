' Forwards V30-to-V23 conversion of IP filtering settings and their address-range parameter to the
' V30 conversion library, without changing any argument or result.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

Namespace V30toV23.Admin
	Public Class CIPFiltering
		''' <summary>
		''' Convert single structure from V30 to V23
		''' </summary>
		Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
			' The V30-to-V20 IP filtering converter calls this method as its first stage.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Parameter.CFilteringAddressRange
            ' The return type Parameter.CFilteringAddressRange resolves through the V23
            ' AdminSetting.Network import, so the V23 range from the library is returned as is.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
