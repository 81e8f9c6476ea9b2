' Converts V345 IP filtering settings to V30. The admission and rejection rule sets are filled the
' same way. Each enable flag is copied, and each address range becomes a new V30 range carrying
' the source's index, start address and end address.
Imports DRADEVIO.bt.psa.v4

Namespace V345toV30.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Convert CIPFiltering from v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering to v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering(global function)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim intIndex As Integer = 0
        ' A missing dest is created here. Because dest is ByRef, the caller's variable then refers
        ' to the new object.
        If dest Is Nothing Then
            dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced. A dest passed in with existing ranges keeps
                ' them and gains the source ranges after them. An empty source list adds none.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CFilteringAddressRange from v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange to v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange(global function)
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' It converts a single range, not a list, and returns a new V30 object on each call.
        Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function
End Class
End Namespace
