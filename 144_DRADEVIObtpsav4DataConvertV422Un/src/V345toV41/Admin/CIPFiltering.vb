' Converts V345 IP-address filtering settings and their filtering address ranges to V41. Each call
' forwards to the CIPFiltering methods in the DataConvertV41 UnityToUnity V345toV41 Admin
' namespace, and the results come back unchanged.
Namespace V345toV41.Admin

    ''' <summary>
    ''' Holds only shared methods and no fields, so its members need no instance and can be called
    ''' in any order.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPｱﾄﾞﾚｽﾌｨﾙﾀﾘﾝｸﾞ設定を変換する
        ''' </summary>
        ''' <param name="source">IPｱﾄﾞﾚｽﾌｨﾙﾀﾘﾝｸﾞ設定アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' ﾌｨﾙﾀﾘﾝｸﾞｱﾄﾞﾚｽ範囲を変換する
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス範囲</param>
        ''' <returns>変換したアドレス範囲</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite its name, this method takes one address-range object, not a collection, and
            ' returns one V41 range.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

    End Class

End Namespace
