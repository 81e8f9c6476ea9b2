' Converts V23 IP filtering settings and filtering address ranges to V42 types by running each
' through the V23toV30 converter and then the V30toV42 converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV42.Admin
    Public Class CIPFiltering

#Region "Item"
        ''' <summary>
        ''' IP情報
        ''' </summary>
        ''' <param name="source">変換対象データオブジェクト</param>
        ''' <param name="dest">変換先となるデータオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            ' The V23toV30 step gets Nothing as destination; only the caller's dest reaches the
            ' V30toV42 step.
            Return V30toV42.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

#End Region
#Region "List"
        ''' <summary>
        ''' フィルタリングアドレス一覧
        ''' </summary>
        ''' <param name="source">変換対象となるデータコレクション</param>
        ''' <returns>変換先となるオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes no destination: the address range returned is whatever the V30toV42 step
            ' builds from the intermediate V30 range.
            Return V30toV42.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function
#End Region
    End Class
End Namespace
