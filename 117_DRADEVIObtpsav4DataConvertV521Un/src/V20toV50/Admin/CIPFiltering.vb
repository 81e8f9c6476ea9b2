' Converts V20 IP filtering settings to V50 by running three existing converters in sequence: V20
' to V23, V23 to V30, then V30 to V50. Intermediate objects are requested with Nothing as their
' destination, and only the caller's dest is handed to the final step. No state is shared between
' calls.
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DataObj23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DataObj50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports Conv20to23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Imports Conv23to30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports Conv30to50 = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV50.Admin

Namespace V20toV50.Admin
Public Class CIPFiltering

#Region "ConvertItem"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObj20.CIPFiltering, ByRef dest As DataObj50.CIPFiltering) As DataObj50.CIPFiltering
        Dim wkV23 As DataObj23.CIPFiltering = Conv20to23.CIPFiltering.ConvertItem(source, Nothing)
        Dim wkV30 As DataObj30.CIPFiltering = Conv23to30.CIPFiltering.ConvertItem(wkV23, Nothing)
        ' dest is ByRef and reaches only this last call, so an object the V50 stage assigns to it
        ' is visible to the caller.
        Return Conv30to50.CIPFiltering.ConvertItem(wkV30, dest)
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObj20.Parameter.CFilteringAddressRange) As DataObj50.Parameter.CFilteringAddressRange
        ' The first two conversions are nested in one expression, so the V23 address range exists
        ' only as a temporary; with no dest parameter, the result is whatever the V50 stage
        ' returns.
        Dim wkV30 As DataObj30.Parameter.CFilteringAddressRange = Conv23to30.CIPFiltering.ConvertList(Conv20to23.CIPFiltering.ConvertList(source))
        Return Conv30to50.CIPFiltering.ConvertList(wkV30)
    End Function
#End Region

End Class
End Namespace
