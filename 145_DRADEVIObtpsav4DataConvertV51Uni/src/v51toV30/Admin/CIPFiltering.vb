' Copies IP filtering settings from V51 to V30. ConvertItem fills the admission and rejection
' sections of a V30 object, and for each address range it calls ConvertList, which builds one V30
' range entry from one V51 entry. Both sections are handled the same way, each with its own enable
' flag and range list.
Namespace v51toV30.Admin
	''' <summary>
	''' CIPFilteringクラス
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' 使い方
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			Dim index As Integer = 0
			' dest is ByRef, so when the caller passes Nothing the new object is also stored in
			' the caller's variable, as well as being returned.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering


			With dest
				'Admission
				With .Admission

					' Admission is written into the object dest already holds; no new section
					' object is created here.
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended to whatever the dest list already holds. With an empty
					' source list the loop runs 0 To -1, so nothing is added.
					For index = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
					Next
				End With

				'Rejection
				With .Rejection

					' Rejection is filled in the same way as Admission, from its own source
					' section.
					.IsEnable = source.Rejection.IsEnable

					For index = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
					Next
				End With

			End With


			Return dest
		End Function


        ''' <summary>
        ''' フィルタリングアドレスコレクション変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            'Listの生成
            Dim destList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            'アイテムの代入
            With destList
                ' The index is copied as it is, not renumbered, so the V30 entry keeps the V51
                ' position value.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With


            Return destList
        End Function

	End Class
End Namespace
