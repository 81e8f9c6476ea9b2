' Copies 5.3 IP filtering settings into a 3.4 object, giving the allow section and the deny
' section each its enable flag and its address ranges. ConvertItem walks both range lists and
' hands each range to ConvertList, which builds one new 3.4 range from its index, start address
' and end address.
Namespace V53toV34.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' When dest is Nothing, a new object is created and written back through the ByRef
        ''' argument; an existing dest is filled in place and returned.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' カウンタ
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            End If


            With dest
                ' 許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' 許可IPアドレス範囲
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced, so any ranges already in dest's list
                        ' stay ahead of the copied ones; an empty source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                ' 拒否設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' 拒否IPアドレス範囲
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Despite its parameter name, it converts a single range, always into a new object.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class
End Namespace
