' Forwards the V23-to-V30 conversion of IP filtering settings and of a filtering address range to
' the same-named CIPFiltering converter in v3.DataConvertV30.UnityToUnity.V23toV30.Admin. It adds
' no logic and keeps no state of its own.
Namespace V23toV30.Admin
	Public Class CIPFiltering
		''' <summary>
		''' CIPFiltering
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' Returns the delegated converter's object unchanged. Whether dest is filled in place
			' or replaced is decided there, not here.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function
		''' <summary>
		''' CFilteringAddressRange
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
		End Function
	End Class
End Namespace
