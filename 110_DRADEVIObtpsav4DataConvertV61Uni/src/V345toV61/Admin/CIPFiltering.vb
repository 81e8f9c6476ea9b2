' Copies IP address filtering settings from the V345 network admin objects to the V61 ones.
' ConvertItem handles the admission and rejection sides in the same way: it copies the enable
' switch and appends each address range, converted by ConvertList, in source order. ConvertList
' builds a new V61 range from the index and the start and end addresses.
Namespace V345toV61.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert DataObjectV345.Device.AdminSetting.Network.CIPFiltering To DataObjectV61.Device.AdminSetting.Network.CIPFiltering
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer
            ' dest is passed ByRef, so when the caller passes Nothing the new object is both
            ' returned and seen through the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added to the existing list without clearing it, so converting
                    ' into an already filled dest keeps its earlier ranges ahead of the new ones;
                    ' a zero count skips the loop.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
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
        ''' Convert Data In The List 
        ''' </summary>
        ''' <param name="sourceList">source object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object; the three values are copied as they are, with
            ' no check.
            Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
