' Moves IP filtering settings from V421 to V53: each of the admission and rejection blocks gets
' its enable flag and a converted copy of every address range. ConvertItem walks both blocks and
' relies on ConvertList for each range.
Namespace V421toV53.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' A Nothing dest is replaced by a new object that the caller receives through ByRef.
        ''' Otherwise, ranges already in dest stay and the source ranges are added after them,
        ''' keeping their order. With zero source ranges, the loops do not run.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                         As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next intCount
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next intCount
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Handles one range, not a list: a new V53 range receives the source Index, StartAddress
        ''' and EndAddress as they are.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim ret As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With ret
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return ret

        End Function
    End Class
End Namespace
