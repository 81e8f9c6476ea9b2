' Converts V3.4 IP address filtering settings to V2.3. Both the whole filtering item and the
' address range records go first through the V3.4 to V3.0 converter and then through the V3.0 to
' V2.3 one. No state is kept between calls.
Option Strict On
Option Explicit On

Namespace V34toV23.Admin
    ''' <summary>
    ''' CIPFiltering⇒DataObjectConvert変換-IPアドレスフィルター設定
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
        As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim v30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The first hop receives Nothing as its destination. The caller's dest goes by
            ' reference only to the V3.0 to V2.3 step, and that step's result is returned.
            v30 = V34toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            ConvertItem = V30toV23.Admin.CIPFiltering.ConvertItem(v30, dest)
        End Function

#Region " Convert List "

        ''' <summary>
        ''' IPアドレス(1-5)レコード群⇒IPアドレス(1-5)レコード群 変換処理
        ''' </summary>
        ''' <param name="sourceList">変換前リスト</param>
        ''' <returns>変換後リスト</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' V3.4⇒V3.0 変換
            v30 = V34toV30.Admin.CIPFiltering.ConvertList(sourceList)

            ' V3.0⇒V2.3 変換
            ConvertList = V30toV23.Admin.CIPFiltering.ConvertList(v30)
        End Function

#End Region

    End Class
End Namespace
