' Converts IP filtering settings from V512s to V5211 objects. ConvertItem copies the admission and
' rejection enable flags. It builds each address range list by running ConvertList on every source
' range in order. ConvertList creates one new range that carries the index, start address and end
' address.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace V512stov5211.Admin
Public Class CIPFiltering

	''' <summary>
	''' 項目の変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">格納先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

        Dim intLoop As Integer = 0

        ' Because dest is ByRef, a new object created here also replaces the caller's Nothing
        ' variable.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

			.Admission.IsEnable = source.Admission.IsEnable
            ' Ranges are appended with Add, so a dest that already holds ranges keeps them and
            ' gains the source ranges after them. Both range lists must already exist on dest.
            For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
				.Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intLoop)))
            Next

			.Rejection.IsEnable = source.Rejection.IsEnable
            For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
				.Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intLoop)))
            Next

        End With

        Return dest
    End Function

	Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		Dim destList As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		With destList

			' The source index is carried over unchanged rather than renumbered from the loop
			' position.
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress

		End With

		Return destList

	End Function

End Class
End Namespace
