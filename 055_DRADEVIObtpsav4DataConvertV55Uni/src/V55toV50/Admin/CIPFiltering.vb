' Converts V55 IP filtering settings into V50 ones. ConvertItem copies the enable flags of the
' admission and rejection parts and appends each of their address ranges, and ConvertList turns
' each range into a new V50 range object.
Namespace V55toV50.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' 親(Flg)　子(LIst)　項目間のコンバート処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        Dim intCnt As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        End If
        ' Ranges are appended, never replaced. A dest passed in with existing ranges keeps them
        ' ahead of the new ones, and an empty source list adds nothing. Admission, Rejection and
        ' their lists must already exist on dest.
        With dest
            '追加
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                Next
            End With
            '拒否
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                Next
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' 子(LIst)　項目間のコンバート処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Index, StartAddress and EndAddress are copied unchanged into a new object, so the V50
        ' range never shares the V55 instance.
        Dim destList As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function
End Class
End Namespace
