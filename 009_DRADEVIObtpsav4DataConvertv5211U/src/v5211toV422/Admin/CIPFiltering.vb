'v4概要:v4.3.5.4でアドミン項目追加
#Region "IPFiltering"
Namespace v5211toV422.Admin
    ''' <summary>
    ''' Copies the IP filtering admission and rejection settings, including their address ranges,
    ''' from the DataObjectV5211 model into the DataObjectV422 model.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' v4概要:ItemをConvertする
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As DataObjectV422.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0
            ' A supplied dest is filled in place; otherwise a new one is created and handed back
            ' through the ByRef parameter.
            If (dest Is Nothing) Then
                dest = New DataObjectV422.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended, not substituted. A dest that already holds
                    ' one admission range ends with three after a source with two, and an empty
                    ' source list adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' v4概要:ListをConvertする
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Converts a single address range despite the method's name, copying its index and
            ' both addresses as they are, with no check that the start comes before the end.
            Dim destList As New DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index

                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
#End Region
