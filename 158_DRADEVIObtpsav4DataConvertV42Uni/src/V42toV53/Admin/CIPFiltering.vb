' Turns V42 IP filtering settings into V53 ones. For both the admission and rejection sections,
' ConvertItem copies IsEnable and feeds every address range through ConvertList, which copies
' Index, StartAddress and EndAddress into a new V53 range.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common


Namespace V42toV53.Admin
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
			Dim wkIndex As Integer = 0
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
                    ' Converted ranges are added after any ranges dest already holds, so calling
                    ' this twice on the same dest duplicates them. A source list with zero ranges
                    ' makes the loop run from 0 to -1 and add nothing.
                    For wkIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(wkIndex)))
                    Next
                End With
                With .Rejection
					.IsEnable = source.Rejection.IsEnable
                    For wkIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(wkIndex)))
                    Next
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Despite its name, this takes a single range and returns a fresh V53 object carrying only
		''' its three values.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Dim destList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			'-- 9.0搭載時は構造変更
			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return destList
		End Function

	End Class
End Namespace
