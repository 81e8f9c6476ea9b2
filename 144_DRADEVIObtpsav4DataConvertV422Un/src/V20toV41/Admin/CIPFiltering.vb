Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter


Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV34.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter


Namespace V20toV41.Admin
''' <summary>
''' V2.0 to V4.1 IP filtering data is handed to the V4.1 converter in one call for each method. No
''' V3 or V4.0 object is built on this path.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering
        Dim objV2SoftOpeAdminIPFilter As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering           'Object as V4 object type

        'Convert for clone object data
        objV2SoftOpeAdminIPFilter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertItem(source, dest)
        Return objV2SoftOpeAdminIPFilter

    End Function

    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <returns>Data Object V4.1</returns>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objV2SoftOpeAdminIPFilterList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange           'Object as V4 object type

        'Convert for clone object data
        objV2SoftOpeAdminIPFilterList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertList(source)
        Return objV2SoftOpeAdminIPFilterList

    End Function
End Class
End Namespace
