' Converts IP filtering settings from the V612 model to V51. ConvertItem copies the enable flags
' of the admission and rejection sections and appends each address range after converting it with
' ConvertList.
Namespace V612toV51.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' When a dest is supplied, ranges are appended to its existing lists without clearing
        ''' them, so converting twice into the same object duplicates every range.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV51.Device.AdminSetting.Network.CIPFiltering) As DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            Dim cnt As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '--- Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' A source list with Count 0 gives an upper bound of -1, so the loop body
                    ' never runs.
                    For cnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(cnt)))
                    Next
                End With
                '--- Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For cnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(cnt)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range despite its parameter name, copying Index, StartAddress and
        ''' EndAddress unchanged into a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class

End Namespace
