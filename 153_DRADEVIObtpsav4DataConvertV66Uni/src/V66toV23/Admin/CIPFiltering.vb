' Converts IP-filtering settings and address-range lists from V66 objects to V23 objects in two
' steps: first to V30 with the V66toV30 converter, then to V23 with the V30toV23 converter.
' Neither method maps any field itself.
Namespace V66toV23.Admin
    ''' <summary>
    ''' IPフィルタリング変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' 単一アイテムデータ変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim tmpSource As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering = CType(source, DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering)
            ' The V30 intermediate starts as Nothing and lives only for this call; the caller's
            ' dest reaches only the second step, by reference.
            Dim tmpDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Admin.CIPFiltering.ConvertItem(tmpSource, tmpDest)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tmpDest, dest)
        End Function

        ''' <summary>
        ''' IPフィルタリングリスト変換メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tmpList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The V30 range object is built from the whole source and passed straight on to the
            ' V30-to-V23 list conversion.
            tmpList = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(tmpList)
        End Function
    End Class
End Namespace
