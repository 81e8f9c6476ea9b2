Imports sc = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports da = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports ac = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports act = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports app = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin
Imports v30 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin
Namespace V30toV20.Admin
''' <summary>
''' IP Filtering setting(Puba-Private)
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering
    ''' <summary>
    ''' Convert from V30 to V20 IPFilter object
    ''' </summary>
    ''' <param name="source">setting object to convert</param>
    ''' <param name="dest">Converted object</param>
    ''' <returns>Converted object</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        ' The v30 alias in this file refers to the V23toV20 converter. temp is a Nothing
        ' placeholder for the ByRef dest of the V30 to V23 step and is not read afterwards.
        Dim temp As act.CIPFiltering = Nothing
        ' The V30 to V23 call runs first, and its result becomes the source of the V23 to V20
        ' step. The caller's dest is used only by that second step.
        Return v30.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, temp), dest)
    End Function


    ''' <summary>
    ''' Cast from V30 to V20 FilterAddressRange object
    ''' </summary>
    ''' <param name="sourceList">V30 object to convert</param>
    ''' <returns>V20 object converted</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Address ranges take the same two hops as the filter itself, with no dest object in
        ' either hop.
        Return v30.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
    End Function
End Class
End Namespace
