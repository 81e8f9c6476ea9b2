' Copies V612 IP filtering settings into a V50 filtering object: an allow set and a deny set, each
' with an enable flag and address ranges. ConvertItem drives the copy and calls ConvertList once
' per range to build each V50 range object.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV50.Common

Namespace V612toV50.Admin
    Public Class CIPFiltering


        ''' <summary>
        ''' When dest is Nothing, a new object is created and, since dest is ByRef, returned through
        ''' dest as well as the return value. Ranges are appended to the destination lists, which
        ''' are not cleared first. Converting into an object that already holds ranges therefore
        ''' keeps the old ones ahead of the new ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim indexAdd As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                'True IPアドレスフィルタリング（許可）
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list gives Count - 1 = -1, so the loop body never runs.
                    For indexAdd = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(indexAdd)))
                    Next
                End With

                'True IPアドレスフィルタリング（拒否）
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For indexAdd = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(indexAdd)))
                    Next
                End With
            End With
            Return dest
        End Function

        ' ----------------------------------------------------------------------
        ' 機能　　　　　：CFilteringAddressRangeのList変換処理
        ' ----------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a new V50 range with the source's index, start address and end address copied
            ' unchanged.
            Dim AddressRangeList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With AddressRangeList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return AddressRangeList

        End Function


    End Class



End Namespace
