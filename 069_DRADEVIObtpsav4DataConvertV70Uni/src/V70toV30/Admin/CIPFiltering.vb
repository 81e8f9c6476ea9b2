' Copies V70 IP filtering settings into a V30 object field by field. ConvertItem fills the
' admission and rejection parts of the destination, creating the destination when none is given,
' and uses ConvertList to turn each V70 address range into a new V30 range.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network


Namespace V70toV30.Admin

	''' <summary>
	''' IPFiltering相互変換クラス
	''' V70 → V30
	''' </summary>
	''' <remarks></remarks>
    Public Class CIPFiltering

		''' <summary>
		''' V70 → V30
		''' </summary>
		''' <param name="source">元</param>
		''' <param name="dest">先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			Dim intCnt As Integer = 0

			' dest is ByRef, so when the caller passes Nothing, the new object is also stored back
			' in the caller's variable.
			If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest

				With .Admission
					.IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not swapped in. A dest whose admission list already
                    ' holds 2 ranges ends up with 2 plus the source count, and a source count of 0
                    ' leaves the list unchanged.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(intCnt)))
                    Next

				End With

				With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(intCnt)))
                    Next

				End With
			End With

            Return dest
		End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new V30 range that carries Index, StartAddress and EndAddress,
            ' and no other fields are copied.
            Return New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
        End Function

	End Class

End Namespace
