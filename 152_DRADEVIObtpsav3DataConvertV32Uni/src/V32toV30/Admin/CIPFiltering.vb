' Converts IP filtering settings from V32 to V30 by copying fields directly, with no intermediate
' version. ConvertItem fills the admission and rejection sections of the destination and uses
' ConvertList for each address range.
Namespace V32toV30.Admin
    ''' <summary>
    ''' IPフィルタリング設定クラス
    ''' </summary>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A missing destination is created here. Otherwise the caller's object is filled in
            ' place, and because dest is ByRef, that same object is what gets returned.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                ' 許可IPアドレス設定クラス
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add and the list is not cleared first, so a reused
                    ' dest keeps its old ranges ahead of the new ones. An empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                ' 拒否IPアドレス設定クラス
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a new V30 range holding the source's Index, StartAddress and
            ' EndAddress.
            Dim result As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return result
        End Function
    End Class
End Namespace
