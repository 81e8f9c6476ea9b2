' Lifts IP-filtering settings and their address-range lists from the v2 model to V40 in three
' version steps in a fixed order: V20 to V23, V23 to V30, then V30 to V40. ConvertItem handles the
' whole filtering item and ConvertList handles the address-range part. Both methods return
' whatever the last step produces without inspecting it, and the class keeps no state between
' calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports kmds = DRADEVIO.bt.psa.v2.DataObject
Imports kmds23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports kmds30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV40.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリング項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <returns>更新後IPフィルタリング項目</returns>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-09-13    PSA    CH10対応
        ''' 002    2012-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' srcV23 and srcV30 hold the two intermediate forms. Each step reads the one before
            ' it, so the three calls below cannot be reordered.
            Dim srcV23 As kmds23.Device.AdminSetting.Network.CIPFiltering
            Dim srcV30 As kmds30.Device.AdminSetting.Network.CIPFiltering
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            srcV23 = Nothing
            ' Starting from Nothing means the V23 object comes only from the step's return value.
            ' The caller's dest is not involved before the last step.
            srcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, srcV23)

            srcV30 = Nothing
            srcV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(srcV23, srcV30)

            ' dest is ByRef and is handed to the V30toV40 step, so the caller sees any object that
            ' step assigns to it as well as the returned result.
            result = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(srcV30, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' IPフィルタリング項目（addressrangelist）
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-09-13    PSA    CH10対応
        ''' 002    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertList(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim res30 As kmds30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The inner V20toV23 call runs first, and its result feeds V23toV30 directly, so no
            ' V23 variable is needed. A Nothing from either step is passed on as the next step's
            ' input.
            res30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            ' The address-range list takes no destination, and the V40 result is returned as the
            ' last step gives it.
            result = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(res30)
            '戻り値
            Return result
        End Function

    End Class
End Namespace
