' Copies IP filtering settings from V41 to V66. For both the admission side and the rejection side
' it copies the enable switch and turns each address range into a new V66 range object through
' ConvertList, keeping list order.
Namespace V41toV66.Admin
    ''' <summary>
    ''' IPフィルタリング
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A passed-in dest is reused, and the ranges below are appended after any entries its
            ' lists already hold rather than replacing them. With Nothing a new object is created,
            ' and because dest is ByRef it is also handed back to the caller's variable.
            If (dest Is Nothing) Then dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
            With dest
                ' 受け入れアドレス範囲のリストに設定する
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Count1 is the last index, so an empty list gives -1 and the loop body never
                    ' runs.
                    Dim Count1 As Integer = source.Admission.AddressRangeList.Count - 1
                    i = 0
                    Do While i <= Count1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                        i += 1
                    Loop
                End With

                ' 拒否アドレス範囲のリストに設定する
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Same walk as the admission side, with its own Count1 and i reset to 0, so
                    ' the two lists are filled independently.
                    Dim Count1 As Integer = source.Rejection.AddressRangeList.Count - 1
                    i = 0
                    Do While i <= Count1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                        i += 1
                    Loop
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts one range: each call returns a new object with Index, StartAddress and
            ' EndAddress copied as they are, with no checks on order or format.
            Dim destList As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class

End Namespace
