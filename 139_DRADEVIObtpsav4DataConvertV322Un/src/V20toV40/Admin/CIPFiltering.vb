Imports System
Imports System.Collections.Generic


Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataConvertV322 = DRADEVIO.bt.psa.v4.DataConvertV322


Namespace V20toV40.Admin
	''' <summary>
	''' IP filtering class converting from version [2.20] to [4.22]
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering
		''' <summary>
		''' Convert IPFiltering SettingItem: Object version [2.20] -> [4.22]
		''' </summary>
		''' <param name="source">SettingItem [2.20] need convert</param>
		''' <returns>SettingItem [4.22] </returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' Forwards to the v4 DataConvertV40 converter and returns DataObjectV40 types, not
            ' DataObjectV322 ones. dest is ByRef and passed on as is, so an object the converter
            ' assigns to it also reaches the caller's variable.
            Return DataConvertV40.UnityToUnity.V20toV40.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert list of IP filtering settings Item: Object version [2.20] -> [4.22]
		''' </summary>
		''' <param name="source">Item [2.20] need convert</param>
		''' <returns>Item [4.22] </returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range is converted by the same v4 converter, and nothing is added or
            ' filtered here.
            Return DataConvertV40.UnityToUnity.V20toV40.Admin.CIPFiltering.ConvertList(source)
		End Function


    End Class
End Namespace
