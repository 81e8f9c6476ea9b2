' Converts V20 IP-filtering settings, and the filtering address ranges within them, to V30. Each
' item or range passes first through the V20-to-V23 converter, then through the V23-to-V30
' converter.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V20toV30.Admin
    ''' <summary>
    ''' 制限するIPアドレス管理クラス
    ''' </summary>
    Public Class CIPFiltering

#Region "ロードコンバート"

        ''' <summary>
        ''' アイテムへの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換済みアイテム</returns>
        ''' <remarks>読み込みコンバート</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            'V20からV23へ
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            'V23からV30へ
            Dim objV30Class As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V23toV30.Admin.CIPFiltering.ConvertItem(objV23Class, dest)
            ' The V23 step was handed Nothing as its destination. The caller's dest is passed
            ' ByRef only to the V30 step, which may fill or replace it.
            Return objV30Class
        End Function

        ''' <summary>
        ''' IPアドレスリストへの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換済みリスト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' The range list is converted with no destination; each step takes only the previous
            ' step's result.
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V20toV23.Admin.CIPFiltering.ConvertList(source)
            Dim objV30Class As CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(objV23Class)
            ' The result is whatever the V23-to-V30 converter returns for the intermediate list.
            Return objV30Class
        End Function

#End Region

    End Class

End Namespace
