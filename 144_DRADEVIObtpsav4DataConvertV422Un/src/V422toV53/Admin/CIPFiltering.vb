' Maps V422 IP address filtering settings onto V53 objects: ConvertItem copies IsEnable for both
' the admission and rejection sides and adds one ConvertList result per source address range, in
' source order.
Namespace V422toV53.Admin
    ''' <summary>
    ''' IPアドレスフィルタリング
    ''' </summary>
    ''' <remarks>IPアドレスフィルタリングオブジェクトをコンバートする</remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 個々のアイテムのコピー
        ''' </summary>
        ''' <param name="source">移行元オブジェクト</param>
        ''' <param name="dest">移行先オブジェクト</param>
        ''' <returns>移行先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            ' When dest is Nothing a fresh object is made; being ByRef, the caller's variable then
            ' points to it too.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Source ranges are added after any already in dest, not swapped in; with
                    ' Count 0 the bounds 0 To -1 skip the loop, leaving only IsEnable copied.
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

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a separate V53 range per source range, copying Index and both addresses as
            ' they are, so a range with Index 3 keeps Index 3.
            Dim dest = New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function
    End Class
End Namespace
