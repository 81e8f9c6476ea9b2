' Converts V20 IP-filtering settings to the V4.01 model by handing each call straight to the
' existing V20-to-V401 converter in the DataConvertV401 namespace. No intermediate versions are
' involved, and the class keeps no state.
Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.Admin

Public Class CIPFiltering

	''' <summary>
	''' source and dest are passed on untouched, so dest ends up as that converter leaves it.
	''' </summary>
	Public Shared Function ConvertItem(source As DataTypeV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataTypeV40101.Device.AdminSetting.Network.CIPFiltering) As DataTypeV40101.Device.AdminSetting.Network.CIPFiltering
		'----------------------------------------------------------
		'Treat as Special Case
		' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertItem(source, dest)
	End Function


    ''' <summary>
    ''' The address-range list is converted in one call, and that call's result is returned as is.
    ''' </summary>
    Public Shared Function ConvertList(source As DataTypeV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataTypeV40101.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertList(source)
    End Function

End Class

End Namespace
