' Converts IP filtering settings, which consist of an admission part and a rejection part, each
' with an enable flag and a list of address ranges. ConvertItem reuses the given dest or creates
' one, and ConvertList builds each V72 range from one V50 range.
Option Explicit On
Option Strict On

Namespace V50toV72.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IPフィルタリングのオブジェクト変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
        Dim intIndex As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended and the list is not cleared first: a reused dest holding 2
                ' ranges plus 3 source ranges ends with 5. An empty source list gives 0 To -1, so
                ' the loop runs zero times.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Index is copied from the source and not renumbered by list position, so gaps or
        ' duplicates in the source carry over.
        dest.Index = sourceList.Index
        dest.StartAddress = sourceList.StartAddress
        dest.EndAddress = sourceList.EndAddress
        Return dest
    End Function

End Class
End Namespace
