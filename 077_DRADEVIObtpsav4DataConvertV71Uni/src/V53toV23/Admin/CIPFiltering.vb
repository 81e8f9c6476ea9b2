' Converts network IP address-filtering settings from V53 to V23. Each setting is first converted
' to V30 and then to V23. Only the second stage receives the caller's destination.
Namespace V53toV23.Admin

    ''' <summary>
    ''' [Network]-[IP Address Filtering]データクラス 変換
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' [Network]-IP Filteringデータクラス 変換
        ''' </summary>
        ''' <param name="source">変換元（V53）</param>
        ''' <param name="dest">変換後（V23）</param>
        ''' <returns>変換後（V23）</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim _source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering = source
            Dim _v30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The V53-to-V30 stage gets Nothing as its destination. dest is forwarded unchanged,
            ' with no Nothing check here, and the V30-to-V23 result is returned.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V53toV30.Admin.CIPFiltering.ConvertItem(_source, _v30), dest)
        End Function

        ''' <summary>
        ''' IP Filteringの[IP Address Filtering]データクラス 変換
        ''' </summary>
        ''' <param name="sourceList">変換元（V53）</param>
        ''' <returns>変換後（V23）</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address-range list is converted in the same two steps, with each stage's return
            ' value feeding the next.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V53toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class

End Namespace
