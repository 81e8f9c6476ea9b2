' Converts V5.0 IP filtering settings into V6.6 by copying the admission and rejection enable
' flags and converting each address range through ConvertList. ConvertItem creates dest when it is
' Nothing and returns it. Ranges are added to dest's existing lists, so a supplied dest that
' already holds ranges keeps them.
Option Explicit On
Option Strict On

Namespace V50toV66.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty range list skips the loop (0 To -1). dest's Admission and its
                    ' AddressRangeList must already exist, because only the values are written
                    ' here.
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
        ''' Each range becomes a new V6.6 object carrying the same Index, start address and end
        ''' address.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function
    End Class
End Namespace
