' Converts v5.5 IP filtering settings into the v4.01 form, where the admission side and the
' rejection side each carry an enable flag and a list of address ranges. ConvertItem walks each
' source range list by index and hands every range to ConvertList. ConvertList builds a new v4.01
' range with the same index, start address and end address.
Namespace V55toV401.Admin
    ''' <summary>
    ''' V4.4で追加されたもの
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            ' When dest is Nothing a new object is created, and because dest is ByRef it also
            ' reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' 着信許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' 着信許可リスト
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced. A dest that already holds ranges
                        ' keeps them, and the converted ranges follow in source order.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                ' 着信拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' 着信拒否リスト
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' アドレス範囲の設定
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call allocates a new range, so the source and destination lists never share
            ' range objects.
            Dim returnvalue = New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With returnvalue
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return returnvalue
        End Function


    End Class
End Namespace
