' Copies an IP filtering setting from the V71 object model to V42. ConvertItem fills the Admission
' and Rejection parts of a destination object: it copies each IsEnable flag and passes every
' address range through ConvertList, which builds a new V42 range from Index, StartAddress and
' EndAddress. Ranges keep their source order.
Namespace V71toV42.Admin
''' <summary>
''' Converts the admission and rejection address-range rules of IP filtering from V71 to V42.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' 単一項目の変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering

        'カウンタ定義
        Dim i As Integer = 0

        'Newインスタンスの領域準備
        If dest Is Nothing Then
            ' A dest supplied by the caller is reused. Because dest is ByRef, a newly made
            ' instance is also written back to the caller's variable.
            dest = New DataObjectV42.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
            '「Admission」の毎判定許可処理.
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced, so a dest that already holds ranges ends up
                ' with its old ones followed by the converted ones. The Admission and Rejection
                ' lists on dest are used as found and are never created here.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換先リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim temp As New DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With temp
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With

        Return temp
    End Function

End Class
End Namespace
