Namespace V322toV30.Admin
''' <summary>
''' Lớp đối tượng IPFiltering
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' Chuyển đổi thông tin lấy được từ máy tương ứng với một kiểu dữ liệu đối tượng cụ thể
    ''' </summary>
    ''' <param name="source">Âm bản lấy từ máy dưới dạng đối tượng IPFiltering version V322</param>
    ''' <returns>Dương bản dưới dạng đối tượng IPFiltering version V30</returns>
    Public Shared Function ConvertItem(ByVal source As V4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If

        ' Admission and Rejection are written in place and not created here, so both must already
        ' exist on dest.
        With dest

            ' Create items 
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended to dest's existing list and not replaced. Reusing a dest
                ' that already holds ranges makes the lists grow, unlike the weekly timer list,
                ' which is replaced.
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
    ''' Chuyển đổi thông tin lấy được từ máy tương ứng với một kiểu dữ liệu đối tượng cụ thể
    ''' </summary>
    ''' <param name="sourceList">Âm bản lấy từ máy dưới dạng đối tượng IPFiltering version V322 bảng lấy dữ liệu AddressRange</param>
    ''' <returns>Dương bản dưới dạng đối tượng IPFiltering version V30 bảng lấy dữ liệu AddressRange</returns>
    Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim _ReturnValue As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With _ReturnValue
            ' Index is copied from the source item rather than taken from list position, so the
            ' source numbering carries over unchanged.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return _ReturnValue
    End Function
End Class
End Namespace
