' Converts a V53 IP filtering setting into the V42 form by copying the enable flag and every
' address range of both the admission list and the rejection list. ConvertItem walks each list by
' index and passes each range to ConvertList, which builds a new V42 range with the same Index,
' StartAddress and EndAddress.
Option Explicit On


Imports K = DRADEVIO.bt.psa.v4.DataObjectV42
Imports K2 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace V53toV42.Admin
    Public Class CIPFiltering
        '--------------------------------------------------------------------------------------------------------
        ''' <summary> 
        ''' 項目データを転送します 
        ''' </summary> 
        '''--------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As K.Device.AdminSetting.Network.CIPFiltering) As K.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' A dest passed in is reused and keeps the ranges it already has, because converted
            ' ranges are appended after them with Add.
            If dest Is Nothing Then
                dest = New K.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'IPアドレス制限モード
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list gives no iterations. Ranges are appended in source
                    ' order, so two source ranges become two entries with their Index values
                    ' unchanged.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                'IPアドレス制限 拒否モード
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts one range and builds a new destination object on every call, so no V42 range is
        ''' shared between lists.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As K2.CFilteringAddressRange

            Dim destList As New K2.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class

End Namespace
