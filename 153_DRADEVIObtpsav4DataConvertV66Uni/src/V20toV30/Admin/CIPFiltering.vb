' Converts IP filtering settings from V20 to V30 by chaining two converters. The item or
' address-range list is first converted to V23 by the V20toV23 CIPFiltering converter. The V23
' result then goes to the V23toV30 converter, and its result is returned.
Namespace V20toV30.Admin
    Public Class CIPFiltering

#Region "管理者設定アイテムをV20からV30に変換"
        ''' <summary>
        ''' 管理者設定アイテムをV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' V20 to V23 
            Dim oSource As v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
            ' The intermediate V23 object starts as Nothing. The first converter's return value,
            ' not the passed variable, supplies the input to the second step, which also receives
            ' the caller's dest by reference.
            Dim oOutdataV23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            oOutdataV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(oSource, oOutdataV23)
            Return DataConvertV66.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(oOutdataV23, dest)
        End Function
#End Region
        
        '-------------------------IPv6　Address milstone2--------------------------
#Region "IPフィルタリングリストをV20からV30に変換"
        ''' <summary>
        ''' IPフィルタリングリストをV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overloads Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' V20 to V23 
            Dim oOutdataV23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            ' The V23 address range returned by the first step is the only input here. The V30
            ' range built from it is returned without further change.
            Return DataConvertV66.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(oOutdataV23)
        End Function
#End Region

    End Class
End Namespace
