' Copies V345 IP-filtering settings into a V611 object. There are two address-range lists,
' admission and rejection. Each gets its enable flag, and each source range is copied into a new
' V611 range through ConvertList.
Namespace V345toV611.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' アイテムの転送処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        Dim intIndex As Integer = 0

        ' A new object is created only when dest is Nothing. Because dest is ByRef, the caller's
        ' variable then receives that new object.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order after any entries already in dest's list. An
                ' empty source list runs no iterations and leaves that list as it was.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                ' The rejection list is handled exactly like the admission list.
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V611 range holding the source's index, start address and end address,
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim Dest As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        With Dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return Dest
    End Function

End Class
End Namespace
