' Copies V53 IP filtering settings into a V66 object. For both the admission side and the
' rejection side, the enable flag is set and every address range is converted by ConvertList and
' appended to the matching V66 list.
Namespace V53toV66.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリンググで使うアドレス範囲のリスト以外を変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
                                         , ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering _
                                         ) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' Passing Nothing makes a new object, which is handed back through dest and also
            ' returned; an existing object is updated in place.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                'Admission画面
                With .Admission

                    'IsEnable
                    .IsEnable = source.Admission.IsEnable

                    'AddressRangeList
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced, so ranges already in dest stay and a
                        ' second call on the same object adds the source ranges again. An empty
                        ' source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                '拒否設定画面 Rejection
                With .Rejection

                    'IsEnable
                    .IsEnable = source.Rejection.IsEnable

                    'AddressRangeList
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The same append rule applies here as for admission; i is reused from the
                        ' loop above.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' AddressRangeList設定
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                          ) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call builds a new V66 range holding only the index and the start and end
            ' addresses, so the source range object is not shared with the result.
            Dim dest As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest

        End Function
    End Class
End Namespace
