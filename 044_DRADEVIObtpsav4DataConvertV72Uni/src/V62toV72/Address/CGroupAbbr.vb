' Converts V62 group abbreviation entries, singly or as a whole collection, into V72 entries. The
' collection form calls the item form once per source entry in order, so the result keeps the
' source's count and order, and an empty source gives an empty collection.
Namespace V62toV72.Address
	Public Class CGroupAbbr

		Public Shared Function Convert(ByVal sourceList As bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection) As bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection
			Dim destList As bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection = New bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection

			For Each source As bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr) As bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbr
			Dim dest As New bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbr

			' ステレオタイプをセット
			dest.SetDefault(True)

			With dest
				' プロパティ値の移行
				.GroupAbbrNo = source.GroupAbbrNo
				.Name = source.Name
				.SendGroup = source.SendGroup

				' A new list is built and filled string by string, so the destination holds its
				' own list rather than the source's collection object.
				.AbbrNoList = New bt.psa.v4.DataObjectV72.Device.Address.Parameter.CAbbrNoList
				For Each semblance As String In source.AbbrNoList
					.AbbrNoList.Add(semblance)
				Next
				.Model = source.Model
				.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function

	End Class
End Namespace
