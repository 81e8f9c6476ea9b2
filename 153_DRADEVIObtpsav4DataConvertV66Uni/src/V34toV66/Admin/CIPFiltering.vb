' Copies V34 IP filtering settings into a V66 object. ConvertItem sets the admission and rejection
' enable flags and appends each address range from both lists. For each range it calls
' ConvertList, which builds a new V66 range from the index and the start and end addresses.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting

Namespace V34toV66.Admin
    Public Class CIPFiltering

        '''<summary>
        '''IPフィルタリングを変換する
        '''</summary>
        '''<param name="source">変換元</param>
        '''<param name="dest">変換先</param>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'IPアドレスフィルタリング
                '許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended in source order and existing ones are not cleared.
                        ' For example, a dest that already holds 2 ranges ends with 5 after
                        ' converting 3 more.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection list is handled the same way as the admission list, so
                        ' existing rejection ranges are also kept.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(source As bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Always allocates a new range, so the V66 lists never share range objects with the
            ' source.
            Dim dest As New bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
