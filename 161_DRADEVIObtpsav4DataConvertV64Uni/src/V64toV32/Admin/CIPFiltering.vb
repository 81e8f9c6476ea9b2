' Fills a V32 IP-filtering object from a V64 one, creating the destination when the caller passes
' Nothing. The admission and rejection halves are handled the same way: the enable flag is copied,
' then each address range is converted by ConvertList and appended. The ByRef parameter and the
' return value end up pointing at the same object.
Namespace V64toV32.Admin
    ''' <summary>
    ''' Converts the network IP-filtering setting, with its admission and rejection ranges, from V64
    ''' to V32.
    ''' </summary>
    Public Class CIPFiltering

#Region "Public Method"

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                    ' them and gains the converted ones. With an empty source list the loop runs 0
                    ' To -1, which is zero times.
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
        ''' Copies the index and the start and end addresses into a new V32 range as they stand,
        ''' with no check on their values or order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
