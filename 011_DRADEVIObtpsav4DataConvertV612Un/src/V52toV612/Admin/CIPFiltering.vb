' Converts the V52 IP filtering setting to V612. The admit and reject sections each get their
' enable flag and a copy of every address range, built range by range through ConvertList from its
' index, start and end address.
Namespace V52toV612.Admin

    Public Class CIPFiltering

#Region " アイテム単位のユーティリティメソッド"

        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' When a destination is supplied, its existing range lists are not cleared, so
            ' converted ranges are appended after any already there.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Count - 1 is -1 for an empty source list, so the loop adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a single new range object, not a list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destinyList As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destinyList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destinyList
        End Function

#End Region

    End Class
End Namespace
