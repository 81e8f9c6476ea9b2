' Copies V51 IP filtering settings into a V612 object. ConvertItem sets the enable flag of the
' admission and rejection filters and converts each address range through ConvertList, which
' builds a new V612 range with the same Index, StartAddress and EndAddress.
Imports DRADEVIO.BT.PSA.v4.DataObjectV612.Device

Namespace V51toV612.Admin
    Public Class CIPFiltering

        '-------------------------------------------------------------------------------
        '	機能：データのコピーを行う
        '	引数：source:コピー元(IPFiltering)
        '	    ：dest:コピー先(IPFiltering)
        '	戻値：IPFiltering コピー先のオブジェクト
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            ' A supplied dest is reused and its existing ranges are not cleared, so the converted
            ' ranges are appended after them. Admission, Rejection and their range lists must
            ' already be non-Nothing on dest.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    'Admission Filter Enable/Disable
                    .IsEnable = source.Admission.IsEnable

                    'Admission Filter Address Range List
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended in source index order; an empty source list adds
                        ' nothing and leaves the destination list unchanged.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next index
                End With

                With .Rejection
                    'Rejection Filter Enable/Disable
                    .IsEnable = source.Rejection.IsEnable

                    'Rejection Filter Address Range List
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejection ranges follow the same appending rule as the admission ranges
                        ' above.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next index
                End With

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Every call returns a new object, so the V612 range never shares an instance with the V51
        ''' range. sourceList is a single range object, not a list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class
End Namespace
