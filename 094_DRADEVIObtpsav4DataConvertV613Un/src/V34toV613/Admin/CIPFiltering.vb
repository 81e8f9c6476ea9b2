' Converts V34 IP filtering settings to V613. ConvertItem copies the enable flags of the admission
' and rejection lists and turns each address range into a new V613 range through ConvertList.
Namespace V34toV613.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' IP制御設定を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">設定値。Nothing の場合は自動でオブジェクトを作成</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order without clearing the target list first,
                    ' so a reused target keeps any ranges it already had ahead of the converted
                    ' ones. An empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Uses the same append-only copy as the admission list.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IP制御設定のリストを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a new range on every call. Index, StartAddress and EndAddress are copied
            ' unchanged, and nothing here compares or reorders the start and end addresses.
            Dim dest As New DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            dest.Index = source.Index
            dest.StartAddress = source.StartAddress
            dest.EndAddress = source.EndAddress

            Return dest
        End Function
    End Class

End Namespace
