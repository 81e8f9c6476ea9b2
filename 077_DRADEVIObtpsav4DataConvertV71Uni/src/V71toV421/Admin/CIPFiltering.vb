' Copies an IP filtering configuration from the V71 data model into the V421 one. ConvertItem
' handles the admission section and then the rejection section. For each, it copies the enable
' flag and passes every address range through ConvertList, which builds a new V421 range with the
' same index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Namespace V71toV421.Admin
    Public Class CIPFiltering

#Region "CIPFiltering"
        ''' <summary>
        ''' Convert for delete dellException
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            'リストのアドレスの数だけ行う

            Dim ix As Integer = 0
            ' dest is ByRef, so when the caller passes Nothing, its own variable also receives
            ' this new instance, not just the return value.
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering()

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are added after any entries already in dest's list, because
                    ' the list is not cleared first. An empty source list makes the loop run from
                    ' 0 to -1, which does nothing.
                    For ix = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(ix)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For ix = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(ix)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert for delete dellException
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new object, so the V421 list never holds the same range
            ' instances as the V71 source.
            Dim dest As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
#End Region
    End Class
End Namespace
