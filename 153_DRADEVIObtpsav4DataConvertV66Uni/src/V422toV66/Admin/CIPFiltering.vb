' Converts V422 IP filtering settings into the V66 form; each setting has an admission part and a
' rejection part, and each part has an enable flag and a list of address ranges. ConvertItem
' copies both flags and hands each range to ConvertList, which builds a new V66 range from its
' index, start address and end address.
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V422toV66.Admin
	Public Class CIPFiltering

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
		''' <returns></returns>
        Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When the caller passes Nothing, a new object is created and is also returned through
            ' the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so entries already in dest stay; for
                    ' example, an existing dest with one range plus two source ranges ends with
                    ' three.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
