' Converts version-2 IP filtering settings and their address-range parameters to the V322 types.
' It runs them through the V20-to-V23, V23-to-V40 and V40-to-V322 converters in that order.
' Neither method keeps state; each is a fixed pipeline whose last stage produces the returned
' object.
Namespace V20toV322.Admin
    '*********************************************************************************
    '機能：IPフィルタリング
    '備考：
    '生成：2013.10.21
    '変更：
    '*********************************************************************************
    Public Class CIPFiltering
#Region " public Method "

#Region " Convert Item(s) "
        '*************************
        '
        ' 機能　：　CFilteringV2 -> CFilteringV3 へ変換する
        '
        ' 引数　：　Source CFilteringV2
        '           Dest   CFilteringV3
        '
        ' 戻り値：　CFilteringV3
        '
        '*************************
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The V20 filter settings are first turned into a V23 object with no destination
            ' supplied.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' The second stage reads only after1, so anything the V23 stage does not carry over is
            ' absent here.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(after1, Nothing)

            ' The caller's dest is first seen at this final stage.
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(after2, dest)

        End Function

#End Region

#End Region

#Region " CFilteringAddressRange "

#Region " Convert Item(s) "
        '*************************
        '
        ' 機能　：　CFilteringAddressRangeV2 -> CFilteringAddressRange へ変換する
        '
        ' 引数　：　Source CFilteringAddressRangeV2
        '
        ' 戻り値：　CFilteringAddressRange
        '
        '*************************
        Public Overloads Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The nested calls evaluate from the inside out, so the V20toV23 ConvertList runs
            ' first and the V40toV322 one last. Unlike ConvertItem, no stage takes a destination
            ' argument, so the result is always the object returned by the outermost call.
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function
#End Region

#End Region

    End Class
End Namespace
