' Copies V30 IP filtering settings into the V66 type. ConvertItem handles the admission and
' rejection sections, and ConvertList turns each address range into a new V66 range object.
Namespace V30toV66.Admin

    ''' <summary>
    ''' Convert IPFiltering
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">IPFiltering of source</param>
        ''' <param name="dest">IPFiltering of distination</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' A missing dest is created and, as a ByRef argument, handed back to the caller.
            If dest Is Nothing Then
                dest = New V4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to the dest lists without clearing them. Converting into
                    ' a dest that already has ranges keeps those and adds the source ones after
                    ' them, and an empty source list adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next

                End With

                ' Rejection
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
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">FilterinAddressRange of source</param>
        ''' <returns>FilterinAddressRange of distination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new object per range means the V66 lists never share range items with each other
            ' or with earlier conversions.
            Dim item As New V4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With item
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return item
        End Function

    End Class

End Namespace
