' Converts V67 IP filtering settings into V611 objects. ConvertItem copies the enable flag of the
' admission and rejection sides. It then appends a converted copy of each address range, which
' ConvertList builds with the same Index, StartAddress and EndAddress.
Namespace V67toV611.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング移行
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A Nothing dest is replaced with a new object that the caller also receives through
            ' ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended rather than assigned, so any ranges dest already holds
                    ' stay in front of the converted ones. An empty source list leaves the
                    ' destination list unchanged.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                'Rejection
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
        ''' リスト移行
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a separate new range object, so the source and destination lists
            ' share no range instances.
            Dim destList As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class
End Namespace
