' Copies IP filtering settings from the V50 model into the V30 model. ConvertItem fills the
' admission and rejection halves, calling ConvertList once per address range to copy its Index,
' StartAddress and EndAddress.
Namespace V50toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim Index As Integer = CInt(0)

            ' A caller may pass Nothing for dest to get a new object. The same object is returned
            ' and, because dest is ByRef, is also left in the caller's variable.
            If dest Is Nothing Then
                dest = New V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to dest's existing AddressRangeList without clearing it
                    ' first, so a dest that already holds ranges keeps them. An empty source list
                    ' runs no iterations and adds nothing.
                    For Index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(Index)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For Index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(Index)))
                    Next
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim Item As New V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            Item.Index = sourceList.Index
            Item.StartAddress = sourceList.StartAddress
            Item.EndAddress = sourceList.EndAddress
            Return Item

        End Function
    End Class

End Namespace
