' Converts the IP filtering settings from V521 to V5211. ConvertItem copies the admission and
' rejection enable flags and passes each address range through ConvertList.
Option Strict On

Namespace V521toV5211.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add in source order, so a passed-in dest that
                    ' already holds ranges keeps them ahead of the new ones.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Makes a new V5211 range from one source range by copying its index, start address and
        ''' end address.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
