' Converts V74 group abbreviation entries, singly or as a whole collection, into the V63 model.
' The collection overload adds one converted entry per source entry, in source order. The
' single-entry overload starts from SetDefault(True) values, copies the group fields and reference
' licence by name, rebuilds the number list and maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.Common
Namespace V74toV63.Address
	Public Class CGroupAbbr
		Public Shared Function Convert(sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV63.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV63.Device.Address.CGroupAbbrCollection

			Dim item As DataObjectV74.Device.Address.CGroupAbbr
			For Each item In sourceList
				destList.Add(Convert(item))
			Next

			Return destList
		End Function

		Public Shared Function Convert(source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV63.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV63.Device.Address.CGroupAbbr
			' Defaults go in first, so any V63 member not assigned below keeps its SetDefault
			' value.
			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

            dest.AbbrNoList = New DataObjectV63.Device.Address.Parameter.CAbbrNoList

            ' クラスが異なっても Addで詰めています。
            ' こうしないと、インスタンスが1インスタンスを使いまわしてしまいます

            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next


            dest.Model = source.Model
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
