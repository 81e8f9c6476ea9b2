' Converts v2 IP filtering settings and filtering address ranges to the v5.0 data objects by
' chaining three converters: v2 to v2.3, v2.3 to v3.0, and v3.0 to v5.0 from the DataConvertV51
' library. The order is fixed because each stage accepts only the type the previous stage returns.
' The class holds no state.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V30Convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V50 = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20toV50.Admin
''' <summary>Class cIPFiltering</summary>
Public Class CIPFiltering

    ''' <summary>
    ''' Each intermediate local is passed as the destination of the stage that produces it while it
    ''' still holds Nothing, and is then overwritten by that stage's return value. Only the last
    ''' stage receives the caller's dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV50.Device.AdminSetting.Network.CIPFiltering

        Dim oCIPFilteringV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim oCIPFilteringV30 As DataObjectV3.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim oCIPFilteringV50 As DataObjectV50.Device.AdminSetting.Network.CIPFiltering = Nothing

        oCIPFilteringV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, oCIPFilteringV23)
        oCIPFilteringV30 = V30Convert.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(oCIPFilteringV23, oCIPFilteringV30)
        oCIPFilteringV50 = V50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(oCIPFilteringV30, dest)

        Return oCIPFilteringV50
    End Function

    ''' <summary>
    ''' Address ranges pass through the same three stages with no destination argument, so each step
    ''' returns its own object. The locals have no initialiser, but each is assigned before it is
    ''' read.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objFilteringAddressRangeV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objFilteringAddressRangeV30 As DataObjectV3.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objFilteringAddressRangeV50 As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        objFilteringAddressRangeV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
        objFilteringAddressRangeV30 = V30Convert.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(objFilteringAddressRangeV23)
        objFilteringAddressRangeV50 = V50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(objFilteringAddressRangeV30)

        Return objFilteringAddressRangeV50

    End Function

End Class
End Namespace
