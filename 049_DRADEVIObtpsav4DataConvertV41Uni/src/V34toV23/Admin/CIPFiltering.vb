' Converts IP filtering settings and filtering address ranges from V34 objects to V23 objects in
' two hops, V34 to V30 then V30 to V23, keeping no state.
Option Strict On
Imports DRADEVIO.bt.psa.v2
Namespace V34toV23.Admin
''' <summary>
''' UnitíInterface CFilteringAddressRange
''' </summary>
Public Class CIPFiltering
    ''' <summary>UnitíInterface CIPFiltering </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' The V30 intermediate is passed as Nothing, so only the caller's dest reaches the
        ' V30toV23 step.
        destV30 = DataConvertV41.UnityToUnity.V34toV30.Admin.CIPFiltering.ConvertItem(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(destV30, dest)
        ' The return value is the converted setting. dest is ByRef, but the caller's variable
        ' changes only if the V30toV23 converter assigns through its own ByRef parameter.
        Return destV23
    End Function
    ''' <summary>UnitíInterface CFilteringAddressRange</summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV41.UnityToUnity.V34toV30.Admin.CIPFiltering.ConvertList(sourceList)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(destV30)
        ' ConvertList takes a single CFilteringAddressRange and offers no target, so each hop
        ' returns its own object.
        Return destV23
    End Function
End Class
End Namespace
