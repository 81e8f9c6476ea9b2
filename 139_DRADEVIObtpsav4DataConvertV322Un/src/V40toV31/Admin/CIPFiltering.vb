' Converts IP filtering settings from the v4.0 AdminSetting Network model to v3.1. ConvertItem
' converts the whole CIPFiltering object, and ConvertList converts one CFilteringAddressRange
' parameter. Both forward to the same-named DataConvertV40 V40toV31 Admin CIPFiltering methods and
' return the result unchanged. With Option Strict On, the delegate return types must match the
' declared v3.1 types exactly.
Option Strict On
Option Explicit On

Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Admin
    ''' <summary>
    ''' Every member is Shared and stateless, so nothing needs an instance.
    ''' </summary>
    Public Class CIPFiltering ' UnityToUnity

#Region "Methods"
#Region "CIPFiltering(Public)"
        ''' <summary>
        ''' v4 -> v3.1へ変換
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DataObjectV31.Device.AdminSetting.Network.CIPFiltering

            ' dest is passed ByRef through to the delegate, so if the delegate assigns a new
            ' object to it, the caller's variable is updated to that object too.
            Dim result As DataObjectV31.Device.AdminSetting.Network.CIPFiltering = DataConvertV40.UnityToUnity.V40toV31.Admin.CIPFiltering.ConvertItem(source, dest)

            ' The value returned is the delegate's result, which need not be the same object the
            ' caller passed in as dest.
            Return result

        End Function

        ''' <summary>
        ''' アドレス範囲をv4:CFilteringAddressRange -> v3.1:CFilteringAddressRangeに変換
        ''' </summary>
        ''' <param name="sourceList">変換元の値</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' 出力先を作成
            Dim dest As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV40.UnityToUnity.V40toV31.Admin.CIPFiltering.ConvertList(sourceList)

            ' 作成した出力先を返す
            Return dest

        End Function
#End Region
#End Region

    End Class
End Namespace
