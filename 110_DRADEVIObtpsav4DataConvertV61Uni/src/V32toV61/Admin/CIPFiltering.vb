' Copies IP filtering settings from the V32 admin network object into the V61 one. The admission
' and rejection enable flags are copied, and each address range is converted by ConvertList and
' appended to the matching destination list.
Namespace V32toV61.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim loopCount As Integer = 0
            ' Range lists already on a passed-in dest are not cleared, so converted ranges are
            ' appended after any entries already there.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges keep their source order. For an empty list the bound Count - 1 is -1,
                    ' so the loop body is skipped.
                    For loopCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(loopCount)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For loopCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(loopCount)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' List情報部デフォルト取得
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>取得後デフォルト値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object. Index, StartAddress and EndAddress are copied
            ' as they are, without renumbering.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
