Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V20toV30.Admin

''' <summary>
''' Converts IP filtering settings from V2.0 to V3.0 in two hops through V2.3, using the existing
''' V20toV23 and V23toV30 Admin converters. ConvertItem passes Nothing as the V2.3 target, so no
''' earlier V2.3 object is reused, and dest is only handed to the second hop, which decides whether
''' it is filled or replaced. ConvertList does the same for filtering address ranges.
''' </summary>
Public Class CIPFiltering
    ''' <summary>
    ''' Convert CIPFiltering item from v2 object to v3 object
    ''' </summary>
    ''' <param name="source">v2 object</param>
    ''' <param name="dest">v3 object</param>
    ''' <returns>v3 object if dest was null, else dest is updated and return dest</returns>
    ''' <remarks>
    ''' Return Nothing if exception happened
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As V2020.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As V3030.Device.AdminSetting.Network.CIPFiltering) As V3030.Device.AdminSetting.Network.CIPFiltering
        '-----Create cipfiltering V23 object

        Dim _v23Device As V23.Device.AdminSetting.Network.CIPFiltering = Nothing
        '-----Convert V20 to V23
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, _v23Device)
        '-----Convert V23 to V30
        Return DataConvertV31.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(_v23Device, dest)
    End Function
    ''' <summary>
    ''' Convert V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange to V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
    ''' </summary>
    ''' <param name="source">v20 object</param>
    ''' <returns>v30 object</returns>
    ''' <remarks>
    ''' If source is nothing, return empty v3 list
    ''' </remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2020.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V3030.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '------Convert v20 to v23
        Dim _v23List As V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
        '------Convert v23 to v30 and return
        Return DataConvertV31.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(_v23List)
    End Function
End Class
End Namespace
