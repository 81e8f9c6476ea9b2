' Converts the IP filtering settings directly from V32 to V30 objects without going through V31.
' ConvertItem copies the enable flag of the admission and rejection sections. It then passes every
' address range of each section through ConvertList, which copies the index and start and end
' addresses into a new V30 range.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV30.Admin
    ''' <summary>
    ''' IPフィルタリング設定クラス
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング設定クラス変換
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' A destination is created only when the caller passes Nothing. Because dest is ByRef,
            ' the caller's variable then refers to the new object.
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended with Add, not replaced. If dest already holds one
                    ' admission range and the source has two, dest ends with three. An empty
                    ' source list gives an upper bound of -1, so the loop does not run.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))

                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For index = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))

                    Next
                End With

            End With


            Return dest
        End Function

        ''' <summary>
        ''' フィルタリング設定IPアドレス範囲指定クラス変換
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new V30 range, so the converted entries never share objects with
            ' the source.
            ConvertList = New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With ConvertList

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

        End Function

    End Class
End Namespace
