' Converts v2 IP filtering settings to v50 form through three chained converters: v2 to v23, v23
' to v30, then v30 to v50. Each step's return value becomes the next step's input, and only the
' final step sees the caller's dest.
Option Strict Off
Option Explicit On

Namespace V20toV50.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' The first two steps get typed locals set to Nothing as their second arguments, which
        ''' fixes those argument types.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ''クラス変換
            Dim objTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objTemp2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Evaluation runs from the innermost call outward, so the v2-to-v23 conversion happens
            ' first.
            Return DataConvertV71.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, objTemp), objTemp2), dest)
        End Function

        ''' <summary>
        ''' No destination is passed at any step; each converter receives only the previous step's
        ''' result, and the v30-to-v50 result is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ''クラス変換
            Return DataConvertV71.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class

End Namespace
