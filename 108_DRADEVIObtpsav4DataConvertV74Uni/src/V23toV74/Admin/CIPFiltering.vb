' Converts V23 IP filtering settings and their address-range parameters to V74 by chaining the
' V23toV30 and V30toV74 Admin converters. Each method returns the second stage's result and keeps
' no state.
Namespace V23toV74.Admin
#Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvert.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
#End Region

    Public Class CIPFiltering

#Region "フィルタリング情報のコンバート"

        ''' <summary>
        ''' フィルタリング情報のコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CIPFiltering
            ' Begins as Nothing and only serves as the target for the V23toV30 stage; the
            ' filtering object that stage returns is what gets converted into dest.
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Return DataConvertV74.UnityToUnity.V30toV74.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, v30Source), dest)
        End Function

        ''' <summary>
        ''' フィルタリング情報のコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is passed at either stage. The V30 range returned by the first stage
            ' is the only input to the second, whose V74 range is returned.
            Return DataConvertV74.UnityToUnity.V30toV74.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function

#End Region

    End Class
End Namespace
