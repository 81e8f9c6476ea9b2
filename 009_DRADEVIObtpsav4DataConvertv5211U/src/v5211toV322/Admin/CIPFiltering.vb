' Copies IP filtering settings from the V5211 network admin object into the V322 one. The settings
' are an admission list and a rejection list, each with its own enable switch and list of address
' ranges. ConvertItem walks both lists and builds each V322 range through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace v5211toV322.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest only when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            If dest Is Nothing = True Then
                dest = New DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' IP透過設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any entries dest already holds; the list is not
                    ' cleared first. With an empty source list the loop runs zero times (0 To -1).
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                    Next
                End With

                ' IP遮断設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V322 range and copies Index, StartAddress and EndAddress unchanged, so the
        ''' V322 entries match the source entries value for value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim distList As New DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With distList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return distList
        End Function
    End Class
End Namespace
