' Copies a V50 CIP filtering setting into its V61 form. ConvertItem carries over the enable flag
' of the admission and rejection groups and passes each address range through ConvertList, which
' builds a new V61 range with the same index, start address and end address.
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network

Namespace V50toV61.Admin

#Region " CIPFilteringクラス "

    ''' <summary>
    ''' CIPFilteringクラス
    ''' </summary>
    Public Class CIPFiltering

#Region " ConvertItem(source As V50.CIPFiltering, dest As V61.CIPFiltering) As V61.CIPFiltering "

        ''' <summary>
        ''' V50のCIPFilteringクラスを読み込み、V61のCIPFilteringクラスに設定します。
        ''' </summary>
        ''' <param name="source">読込元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクト</param>
        ''' <returns>設定されたオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V50.CIPFiltering, ByRef dest As V61.CIPFiltering) As V61.CIPFiltering
            Dim intLoop As Integer = 0

            ' dest is ByRef, so a caller that passes a Nothing variable gets the new object in
            ' that variable as well as through the return value.
            If dest Is Nothing Then dest = New V61.CIPFiltering()

            With dest
                '------- 許可アドレス -------
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    '------- アドレス範囲のリスト -------
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended in source order after whatever dest already holds,
                        ' so a reused dest keeps its earlier ranges ahead of the converted ones;
                        ' an empty source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next
                End With

                '------- 拒否アドレス -------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    '------- アドレス範囲のリスト -------
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next
                End With

            End With

            Return dest

        End Function

#End Region

#Region " ConvertList(sourceList As V50.Parameter.CFilteringAddressRange) As V61.Parameter.CFilteringAddressRange "

        ''' <summary>
        ''' V50のアドレス範囲を読み込み、V61のアドレス範囲を作成します。
        ''' </summary>
        ''' <param name="sourceList">読込元オブジェクト</param>
        ''' <returns>作成されたオブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As V50.Parameter.CFilteringAddressRange) As V61.Parameter.CFilteringAddressRange
            ' A new range is made on every call, so the V61 list never shares range objects with
            ' the V50 list; Index is copied as is, not renumbered by position.
            Dim range As New V61.Parameter.CFilteringAddressRange()

            With range
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return range

        End Function

#End Region

    End Class

#End Region

End Namespace
