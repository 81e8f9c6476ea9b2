Imports sc = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports sc3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports da = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports da2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports ac = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports app = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports cv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports v2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV23.Admin
''' <summary>
''' Forwards IP filtering conversion from V30 to V23 to the converter under the cv30 alias without
''' adding any mapping.
''' </summary>
Public Class CIPFiltering
	''' <summary>
	''' Convert from Ver3.0 to Ver2.3 of IPFilter  object 
	''' </summary>
	''' <param name="source">V30 object to convert</param>
	''' <param name="dest">V23 object have been converted</param>
	''' <returns>V23 object converted</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
		' The V30toV20 CIPFiltering calls this with a Nothing dest and uses only the return value.
		' Other callers may pass their own V23 object through the ByRef dest.
		Return cv30.Admin.CIPFiltering.ConvertItem(source, dest)
	End Function

	''' <summary>
	''' Convert from Ver3.0 to Ver2.3 of FilterAddressRange object
	''' </summary>
	''' <param name="sourceList">V30 object to convert</param>
	''' <returns>V23 object converted</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		' Address ranges are converted without a dest, so the result is whatever the cv30
		' converter returns.
		Return cv30.Admin.CIPFiltering.ConvertList(sourceList)
	End Function
End Class
End Namespace
