' Converts V4.2 IP filtering settings to V5.3. ConvertItem copies the admission and rejection
' enable flags and passes each address range through ConvertList, which builds a new V5.3 range.
Namespace V42toV53.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Creates dest when it is Nothing, and because dest is ByRef the caller then sees the new
    ''' object; in either case dest is filled and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        Dim intCount As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended after any that dest already holds, in source order, and an
                ' empty source list adds nothing.
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                Next
            End With

        End With

        Return dest
    End Function
    ''' <summary>
    ''' Takes a single range, despite its name, and returns a new V5.3 range with the same Index,
    ''' StartAddress and EndAddress.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim rtnList = New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With rtnList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return rtnList
    End Function
End Class
End Namespace
