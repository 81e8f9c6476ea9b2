' Copies a v4 (V50) IP filtering setting into the v3 (V30) model: the admission and rejection
' sections each get their enable flag and every address range, each range converted one at a time
' by ConvertList.
Namespace V50toV30.Admin
    Public Class CIPFiltering

#Region "Interface"

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A missing dest is created; an existing dest is filled in place and also returned.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()

            With dest
                '  <Admission>
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended with Add, so any ranges already in dest's lists stay and
                    ' the new ones follow them; an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                '  </Admission>

                '  <Rejection>
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
                '  </Rejection>
            End With



            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range by copying Index, StartAddress and EndAddress into a new v3
        ''' object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With { _
                .Index = sourceList.Index, _
                .StartAddress = sourceList.StartAddress, _
                .EndAddress = sourceList.EndAddress}

        End Function

#End Region

    End Class
End Namespace
