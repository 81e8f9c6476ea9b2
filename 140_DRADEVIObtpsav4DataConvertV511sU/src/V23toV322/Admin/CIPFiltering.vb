' Converts V2.3 IP filtering settings and their address-range lists to V3.22 by chaining two
' converters through the V4.0 model. ConvertItem calls V23toV40.Admin.CIPFiltering.ConvertItem
' with Nothing as the destination, then passes the V4.0 object with the caller's dest to
' V40toV322. ConvertList nests the two ConvertList calls in the same way.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Imports Ex = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network


Namespace V23toV322.Admin
    ''' <summary>
    ''' All members are Shared and hold no state.
    ''' </summary>
    Public Class CIPFiltering
       
        ''' <summary>
        ''' dest is ByRef and reaches only the second stage; the first stage never sees it.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            ' V4.0へ 
            Dim obj As DataObjectV40.Device.AdminSetting.Network.CIPFiltering = V23toV40.Admin.CIPFiltering.ConvertItem(source, Nothing)

            ' V3.22へ
            Return V40toV322.Admin.CIPFiltering.ConvertItem(obj, dest)

        End Function


        '------------------------------------------------------------------------------------------
        ' 概要：リスト(CFilteringAddressRange)のコンバート
        ' 備考：V4.0を経由して変換する
        '------------------------------------------------------------------------------------------
        ' ・変更内容
        '------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' V4.0を経由してV3.22へ
            Return V40toV322.Admin.CIPFiltering.ConvertList(V23toV40.Admin.CIPFiltering.ConvertList(source))

        End Function

    End Class
End Namespace
