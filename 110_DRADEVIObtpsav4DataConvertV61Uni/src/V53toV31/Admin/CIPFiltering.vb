' Converts IP filtering settings from the V53 data object into the V31 one. ConvertItem copies the
' enable flag of the admission and rejection sections, then builds each destination range through
' ConvertList, which copies a single address range's index, start and end addresses into a new V31
' range.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V53toV31.Admin

    ''' <summary>
    ''' IPフィルタリングのデータを層間で受け渡しすることを目的としたクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' When dest is Nothing a new object is created; because dest is ByRef, the caller's
        ''' variable then refers to it as well as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            Dim cntRej As Integer = 0
            Dim cntAdmi As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV31.Device.AdminSetting.Network.CIPFiltering

            With dest
                ' 掲載許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    '項目は5つしかありません。
                    For cntAdmi = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended after whatever dest already holds in both sections,
                        ' so a filled dest keeps its old entries; an empty source list makes the
                        ' loop run no pass.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(cntAdmi)))
                    Next
                End With
                ' 掲載拒否設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    '項目は5つしかありません。
                    For cntRej = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(cntRej)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class

End Namespace
