' Converts V53 IP address filtering settings and their address ranges to V23 by running a
' V53-to-V30 converter and then a V30-to-V23 converter from two different packages. The class
' holds no state and maps no fields itself.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Admin

    ''' <summary>
    ''' IPアドレスフィルタリングデータをV53->V23変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "IPアドレスフィルタリングを取得"

        ''' <summary>
        ''' IPアドレス フィルタリング 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Dim oIPFilteringV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim oIPFilteringV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The V30 intermediate is produced with Nothing as its destination, so no caller
            ' object is involved yet.
            oIPFilteringV30 = DataConvertV72.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' Unlike the weekly timer converter, this method does not allocate dest first; it
            ' passes dest as-is to the V30-to-V23 stage.
            oIPFilteringV23 = DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(oIPFilteringV30, dest)

            Return oIPFilteringV23

        End Function


        ''' <summary>
        ''' IPアドレスレンジリスト 変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>IPアドレスレンジリスト変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim oFilteringAddressRangeV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim oFilteringAddressRangeV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Address ranges take no destination, and each stage's result becomes the next stage's
            ' input.
            oFilteringAddressRangeV30 = DataConvertV72.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
            ' The second stage's result is returned unchanged.
            oFilteringAddressRangeV23 = DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(oFilteringAddressRangeV30)

            Return oFilteringAddressRangeV23

        End Function

#End Region

    End Class

End Namespace
