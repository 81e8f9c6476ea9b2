' Converts a V55 IP filtering setting into the V41 form, covering both the admission list and the
' rejection list. ConvertItem copies each part's enable flag. It then appends one converted range
' per source range through ConvertList, which builds a new V41 range from the index, start address
' and end address.
Namespace V55toV41.Admin

#Region " Admin.CIPFiltering Class "

    Public Class CIPFiltering

        ''' <summary>
        ''' IPFilteringを変換します。
        ''' </summary>
        ''' <param name="source">変換元IPFiltering</param>
        ''' <param name="dest">変換後IPFiltering</param>
        ''' <returns>変換後IPFiltering</returns>
        ''' <remarks>引数の変換後IPFilteringにNothingを指定した場合は内部でインスタンスを生成します。</remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
                                           As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            ' One counter serves both range loops, and each For restarts it at 0.
            Dim intIndex As Integer = 0

            ' With Nothing, a new object is created and handed back through the ByRef parameter.
            ' With an existing object nothing is removed here, so ranges already present remain
            ' alongside the converted ones.
            If dest Is Nothing Then
                dest = New v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '□受信許可設定------------------------------------
                With .Admission

                    '有効/無効
                    .IsEnable = source.Admission.IsEnable

                    '受信許可コレクション
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        ' An empty source list runs this loop zero times and leaves
                        ' AddressRangeList as it was; two source ranges add two new objects in
                        ' index order.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                    Next
                End With
                '-------------------------------------------------

                '□受信拒否設定------------------------------------
                With .Rejection

                    '有効/無効
                    .IsEnable = source.Rejection.IsEnable

                    '受信拒否コレクション
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection side uses the same pairing. IsEnable is copied separately
                        ' from the list, so a list can be filled while its setting is disabled.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' フィルタリングアドレス範囲を変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元フィルタリングアドレス範囲</param>
        ''' <returns>変換後フィルタリングアドレス範囲</returns>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call creates a new range, so dest lists never share range objects with the
            ' source.
            Dim dest As New v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                '項目Ｎｏ
                .Index = sourceList.Index

                '開始アドレス
                .StartAddress = sourceList.StartAddress

                '終了アドレス
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class

#End Region

End Namespace
