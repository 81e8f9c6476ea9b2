' Converts V50 IP filtering settings to V30 by copying the enable flag and the address ranges of
' the admission and rejection lists field by field.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports Param50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports Param30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V50toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Param50.CIPFiltering, _
                                           ByRef dest As Param30.CIPFiltering) As Param30.CIPFiltering
            '86A
            Dim i As Integer = 0
            ' A Nothing dest is replaced with a new object, which the caller also receives because
            ' dest is ByRef.
            If dest Is Nothing Then
                dest = New Param30.CIPFiltering
            End If

            ' Assumes the Admission and Rejection members of dest are not Nothing.
            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended in source order without clearing the existing list, so a
                    ' reused dest keeps its earlier entries; an empty source list adds nothing.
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
        ''' Converts one address range into a new V30 object, copying Index, StartAddress and
        ''' EndAddress unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Param50.Parameter.CFilteringAddressRange) As Param30.Parameter.CFilteringAddressRange
            'Admission
            Dim destList As New Param30.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
