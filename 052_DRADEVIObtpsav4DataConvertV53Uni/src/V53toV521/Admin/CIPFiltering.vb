' Copies V53 IP filtering settings into a V521 object, with separate admission and rejection
' sides. For each side, ConvertItem copies the enable flag and turns every address range into a
' new V521 range through ConvertList. ConvertList carries over Index, StartAddress and EndAddress
' unchanged.
Imports System

Namespace V53toV521.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' クラスを移行するクラスに設定する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV521.Device.AdminSetting.Network.CIPFiltering) As DataObjectV521.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' When no dest is supplied, a new object is created, and the ByRef parameter hands it
            ' back to the caller.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are added after any that dest's list already contains, in
                    ' source order. A source list with no ranges adds nothing, because a loop from
                    ' 0 To -1 runs no pass.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection ranges follow the same rule, independently of the admission
                    ' ranges.
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' クラスを移行するクラスに設定する
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range is built on every call, so source and destination never share range
            ' objects.
            Dim dest As New DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
