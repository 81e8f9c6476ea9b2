' Converts the V34 IP filtering settings into the V72 form. ConvertItem copies the admission and
' rejection enable flags and hands each address range to ConvertList, which builds a new V72 range
' from the range's index, start and end address.
Namespace V34toV72.Admin
    Public Class CIPFiltering


        ''' <summary>
        ''' Convert data from v34 to v72 (admin only display and editable)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                    ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim Index As Integer = 0
            ' A new object is created only when the caller passes Nothing; the Admission and
            ' Rejection sub-objects and their range lists must already exist on the destination.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For Index = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced. A destination already holding one
                        ' admission range ends up with three after a two-range source, and a
                        ' source with no ranges adds nothing.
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

        ''' <summary>
        ''' Convert data from v34 to v72 in collection (admin only display and editable)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a separate V72 range, so no range object is shared between lists.
            Dim dest As New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
