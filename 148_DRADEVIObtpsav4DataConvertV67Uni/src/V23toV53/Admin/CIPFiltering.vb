' Converts V23 IP filtering settings and address ranges to V53 by chaining the v3 V23toV30
' converter with the V30toV53 converter.
Namespace V23toV53.Admin
Public Class CIPFiltering

#Region "変換処理"
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
                                , ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        '一旦V30に変換する
        Dim tmpsource = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        ' The caller's dest is used only in this V30-to-V53 stage; the V30 stage was given
        ' Nothing.
        Return V30toV53.Admin.CIPFiltering.ConvertItem(tmpsource, dest)
    End Function

    ''' <summary>
    ''' List to List
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '一旦V30に変換する
        Dim tmpsource As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        ' Address ranges take the same two stages but have no dest parameter, so the V53 object is
        ' whatever the second converter returns.
        Return V30toV53.Admin.CIPFiltering.ConvertList(tmpsource)
    End Function

#End Region

End Class
End Namespace
