' Forwards the V3.2-to-V4.1 IP address filter conversions to
' DataConvertV41.UnityToUnity.V32toV41.Admin.CIPFiltering. Both the whole filter settings object
' and a single filtering address range are converted there.
Option Explicit On
Option Strict On

Namespace V32toV41.Admin
    ''' <summary>
    ''' <para>IPアドレスフィルターリスト変換クラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' <para>IPアドレスフィルターを変換する</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            ' dest stays ByRef through the call, so an object the callee assigns to it reaches the
            ' caller.
            Return DataConvertV41.UnityToUnity.V32toV41.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' <para>Print Server設定を変換する</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Converts one CFilteringAddressRange object, despite List in the name, and returns
            ' the callee's result as is.
            Return DataConvertV41.UnityToUnity.V32toV41.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
