' Converts V422 group address entries into V66 ones, producing one new object per source entry in
' source order. Each field is copied by hand after SetDefault(True), the member number list is
' rebuilt item by item, and the edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V422toV66.Common
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V422toV66.Address
	Public Class CGroupAbbr

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
			Dim objectListV66 As New DataObjectV66.Device.Address.CGroupAbbrCollection()

			For Each objectV42 As DataObjectV422.Device.Address.CGroupAbbr In sourceList
				objectListV66.Add(Convert(objectV42))
			Next

			Return objectListV66
		End Function

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV66.Device.Address.CGroupAbbr()

			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup
			' A new list is built and filled from the source strings, so the V66 entry gets its
			' own list; an empty source list gives an empty one.
			dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList()
			For Each strValue As String In source.AbbrNoList
				dest.AbbrNoList.Add(strValue)
			Next

			dest.Model = source.Model

			' Unlike CAbbr.ConvertItem, all three licence values here come from the source.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
