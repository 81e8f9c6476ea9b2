' Converts V62 CGroupAbbr records to V66, either one at a time or as a whole collection in source
' order, with no filtering. Each item starts from SetDefault(True) values, has its fields copied
' explicitly and gets its edit flag mapped through GetEditFlag.
Namespace V62toV66.Address
	Public Class CGroupAbbr
#Region "Method"
		''' <summary>
		''' コレクション変換
		''' </summary>
		''' <param name="sourceList">変換前コレクション</param>
		''' <returns>変換後コレクション</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
			Dim convertedList As New DataObjectV66.Device.Address.CGroupAbbrCollection

			For Each source As DataObjectV62.Device.Address.CGroupAbbr In sourceList
				convertedList.Add(Convert(source))
			Next

			Return convertedList
		End Function

		''' <summary>
		''' 単一項目変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
			dest.SetDefault(True)


			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			' A new list is built and filled entry by entry, so dest does not keep the source's
			' list object. An empty source list gives an empty list.
			dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
			For Each AbbrNo As String In source.AbbrNoList
				dest.AbbrNoList.Add(AbbrNo)
			Next
			dest.Model = source.Model


			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
#End Region
	End Class
End Namespace
