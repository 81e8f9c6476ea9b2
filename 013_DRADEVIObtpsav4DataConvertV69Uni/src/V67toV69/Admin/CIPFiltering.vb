' Copies a V67 IP filtering setting into a V69 one, where the admission and rejection groups each
' carry an enable flag and a list of address ranges. ConvertItem fills a new or supplied target
' and calls ConvertList to turn each range into a new V69 range object.
Option Strict Off
Option Explicit On

Namespace V67toV69.Admin
Public Class CIPFiltering

	'----------------------------------------------------------------------
	'機能：ひとつのオブジェクトへの対応
	'引数：Fromのオプション設定タイプ
	'引数：ToのObjectの参照
	'戻値：Toのオブジェクト
	'----------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As DataObjectV69.Device.AdminSetting.Network.CIPFiltering
		Dim index As Integer = Nothing

		' A Nothing dest is replaced by a new object, which the caller's ByRef variable then also
		' holds.
		If dest Is Nothing Then dest = New DataObjectV69.Device.AdminSetting.Network.CIPFiltering
		With dest
			'アドミッション
			With .Admission
				.IsEnable = source.Admission.IsEnable

                ' Ranges are appended to the target's list without clearing it, so entries already
                ' in a supplied dest stay ahead of the copied ones. An empty source list gives a
                ' loop from 0 to -1 and adds nothing.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                Next
			End With 'admission	

			'リジェクション
			With .Rejection 'Rejection
				.IsEnable = source.Rejection.IsEnable

				' The rejection list follows the same append rule as the admission list.
				For index = 0 To source.Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
				Next

			End With

		End With
		Return dest
	End Function

    '---------------------------------------------------------------
    '機能：移し変え用の仕掛け
    '----------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim range As New DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With range
            ' Index and the start and end addresses are copied as they are, so Index keeps the
            ' source's numbering rather than the range's position in the new list.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return range
    End Function


End Class
End Namespace
