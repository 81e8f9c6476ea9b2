' Converts V51 IP filtering settings, an admission list and a rejection list of address ranges,
' into V611 form. ConvertItem copies each side's enable flag and passes every source range through
' ConvertList, which builds a new V611 range from Index, StartAddress and EndAddress.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace V51toV611.Admin
    Public Class CIPFiltering

        ''' <summary>各要素変換を行う</summary>
        ''' <param name="source">旧データ</param>
        ''' <param name="dest">新データ</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim listCount As Integer = 0

            ' With a Nothing dest, a new object is created and handed back through ByRef. With an
            ' existing dest, the converted ranges are appended after any ranges it already holds,
            ' because neither list is cleared.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges keep the source order, and an empty source list adds nothing.
                    ' Example: two source admission ranges added to a dest that already holds one
                    ' leave it with three, the new ones at positions 1 and 2.
                    For listCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(listCount)))

                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For listCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(listCount)))

                    Next

                End With
            End With
            Return dest
        End Function

        ''' <summary>各要素変換を行う</summary>
        ''' <param name="sourceList">旧データ</param>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new object is made on each call, so the result never shares a range object with
            ' the source. Index is copied as it is, not renumbered.
            Dim dest As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With
            Return dest
        End Function
    End Class
End Namespace
