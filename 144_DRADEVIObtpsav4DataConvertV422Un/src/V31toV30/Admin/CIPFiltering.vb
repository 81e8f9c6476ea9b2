' Converts IP filtering settings from v31 back to v30. Both methods forward to
' DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering and return its result unchanged. This
' class adds no state or checks.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Admin


Namespace V31toV30.Admin
	''' <summary>
	''' Danh cho viec convert data khi save cac setting tu ver V31 -> V30
	''' </summary>
	Public Class CIPFiltering



		''' <summary>
		''' Convert item data.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' dest is ByRef and is passed on as received, and the converted v30 object is also
			' returned.
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert list data.
		''' </summary>
		''' <returns>Convert data.</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the method name and the sourceList parameter, this method takes a single
            ' filtering address range rather than a collection, and it returns one v30 range.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace
