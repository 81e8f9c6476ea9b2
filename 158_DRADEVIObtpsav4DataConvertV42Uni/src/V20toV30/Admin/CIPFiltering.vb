' Converts v2 network IP-filtering settings and their filtering address ranges to v3.DataObjectV30
' types. Each conversion first runs the V20toV23 converter to get v2.DataObjectV23 objects, then
' passes them to the V23toV30 converter in v4.DataConvertV42.
Namespace V20toV30.Admin
	Public Class CIPFiltering

#Region "Convert Item"
		Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			Dim objSource As v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
			Dim objTarget As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

			' The first stage is handed a Nothing target, and its return value is what moves on.
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(objSource, objTargetV23)

			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(objTargetV23Result, dest)

			Return objTarget
		End Function

		''' <summary>
		''' The address-range object goes through both stages with no target supplied, so the second
		''' stage alone decides what object is returned.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim objTarget As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Dim sourceV23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(sourceV23)

			Return objTarget
		End Function
#End Region
	End Class
End Namespace
