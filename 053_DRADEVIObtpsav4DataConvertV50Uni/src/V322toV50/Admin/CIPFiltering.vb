' Converts IP address filtering settings from the V322 model to V50. ConvertItem copies the enable
' flag of the admission list and the rejection list. ConvertList turns each address range into a
' new V50 range object, which ConvertItem then adds.
Option Explicit On 
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V322toV50.Admin
    ''' <summary>
    ''' IPアドレスフィルタリングの変換クラス
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリングのマップ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A new V50 object is created only when the caller passes Nothing. dest is ByRef, so
            ' the caller's variable then refers to it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order. If dest already held ranges, they stay
                    ' ahead of the converted ones, because the list is never cleared. An empty
                    ' source list gives 0 To -1, and the loop does not run.
                    For i = 0 To (source.Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To (source.Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new V50 range. Index, start and end addresses are copied exactly as
        ''' given, with no ordering or format check.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class

End Namespace
