' Converts network IP-filtering settings from the v2 data objects to the V34 data objects by
' calling the V20-to-V23, V23-to-V30 and V30-to-V34 converters in turn. ConvertItem handles the
' whole filtering setting and lets the caller supply a destination for the last step. ConvertList
' handles one address-range entry and has no destination parameter at all. No state is shared
' between the two methods.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV34.Admin
''' <summary>
''' CIPFilteringを制御する関数群定義クラス
''' </summary>
''' <remarks>
''' <para>Update History</para>
''' Version Date       UpdateContents
''' 4.0.0   2016/09/10 create
''' </remarks>
Public Class CIPFiltering
    ''' <summary>
    ''' IPFiltering設定の変換を行う
    ''' </summary>
    ''' <param name="source">変換元CIPFiltering</param>
    ''' <returns>変換後CIPFiltering</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 4.0.0   2016/09/10 create
    ''' </remarks>
    Public Shared Function ConvertItem(source As DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering
        ' The three locals hold the setting at V23, V30 and V34. Each call consumes the previous
        ' local, so the calls run in version order, and only the V30-to-V34 call is given dest.
        Dim destIPFilteringV34 As DataObjectV34.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim destIPFilteringV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim destIPFilteringV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        destIPFilteringV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
        destIPFilteringV30 = DataConvertV34.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(destIPFilteringV23, Nothing)
        destIPFilteringV34 = DataConvertV34.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(destIPFilteringV30, dest)

        Return destIPFilteringV34

    End Function

    ''' <summary>
    ''' IPFiltering:AddressRange設定の変換を行う
    ''' </summary>
    ''' <param name="source">変換元CFilteringAddressRange</param>
    ''' <returns>変換後CFilteringAddressRange</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 4.0.0   2016/09/10 create
    ''' </remarks>
    Public Shared Function ConvertList(source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each ConvertList call here takes just the source object. The V34 address range is
        ' therefore whatever the final converter builds from the V30 result, and the caller cannot
        ' supply an existing object to fill.
        Dim destFilteringAddressRangeV34 As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
        Dim destFilteringAddressRangeV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
        Dim destFilteringAddressRangeV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
        destFilteringAddressRangeV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
        destFilteringAddressRangeV30 = DataConvertV34.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(destFilteringAddressRangeV23)
        destFilteringAddressRangeV34 = DataConvertV34.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(destFilteringAddressRangeV30)

        Return destFilteringAddressRangeV34

    End Function

End Class
End Namespace
