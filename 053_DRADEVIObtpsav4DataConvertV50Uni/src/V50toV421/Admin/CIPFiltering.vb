' Converts V50 IP-filtering settings into the V421 form. ConvertItem copies the enable flag of the
' admission and rejection lists and passes each address range to ConvertList, which builds a new
' V421 range with the same index, start and end address.
Namespace V50toV421.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' Creates dest only when none is passed. Ranges are appended to dest's existing lists, so
        ''' any ranges already there stay ahead of the converted ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                       Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                'データ設定（許可リスト）
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges keep their source order; an empty source list adds nothing, because
                    ' the loop runs from 0 to -1.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add( _
                            ConvertList( _
                                source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                'データ設定（拒否リスト）
                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add( _
                            ConvertList( _
                                source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' Handles a single range despite its name; a new V421 object is created and returned on
        ''' every call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                               As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList

        End Function

    End Class
End Namespace
