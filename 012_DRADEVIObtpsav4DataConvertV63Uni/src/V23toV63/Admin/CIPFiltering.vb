' Converts V2.3 IP filtering settings and their address ranges into V6.3 form by chaining the
' V2.3-to-V3.0 converter and the V3.0-to-V6.3 converter; no state is kept between calls.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV63.Admin
    Public Class CIPFiltering
        ''=============================================================================
        ''/**
        '' * @brief   Setting情報の変換
        '' * @param   [in]CIPFiltering
        '' * @return  変換後CIPFiltering
        '' */
        Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            Dim _source = source
            ' The intermediate V3.0 setting gets no destination; dest is forwarded only to the
            ' V6.3 stage.
            Return V30toV63.Admin.CIPFiltering.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(_source, Nothing), dest)
        End Function
        ''=============================================================================
        ''/**
        '' * @brief   アドレス範囲の変換
        '' * @param   [in]CFilteringAddressRange
        '' * @return  変換後CFilteringAddressRange
        '' */
        Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges take no destination at either stage, so the returned range object is
            ' whatever the second stage builds from the V3.0 result.
            Return V30toV63.Admin.CIPFiltering.ConvertList( _
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source) _
            )
        End Function
    End Class
End Namespace
