' Converts V51 IP filtering settings, which hold an admission list and a rejection list of address
' ranges, into V53 form. ConvertItem copies each list's enable flag and passes every range through
' ConvertList. ConvertList builds one new V53 range from the source range's index, start address
' and end address.
Option Strict Off
Option Explicit On 

Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V51toV53.Admin
    Public Class CIPFiltering


        '''<summary>
        ''' DataObject Admin.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, Optional ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering = Nothing) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' A single loop index serves both range lists; a list with zero ranges runs its loop
            ' zero times and leaves the destination list as it was.
            Dim intNo As Integer = 0

            ' A dest passed in is filled in place, and ranges are appended to its existing lists.
            ' For example, a dest that already holds 2 admission ranges ends with 5 after
            ' converting a source with 3.
            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission                                                     ' 34:アドミッション
                    .IsEnable = source.Admission.IsEnable                          '  1:有効
                    For intNo = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intNo)))         'Listにする。
                    Next
                End With

                With .Rejection                                                     ' 34:リジェクション
                    .IsEnable = source.Rejection.IsEnable                          '  1:有効
                    For intNo = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intNo)))         'Listにする。
                    Next
                End With
            End With

            Return dest
        End Function


        '''<summary>
        ''' 手動変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the parameter name, this converts a single range, and it returns a new
            ' object on each call.
            Dim destList As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function


    End Class
End Namespace
