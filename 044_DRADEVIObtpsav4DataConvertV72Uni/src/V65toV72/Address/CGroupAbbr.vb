' Converts V65 group address entries into new V72 ones, singly or as a whole collection in the
' same order. Each field is copied by hand onto an object that starts from V72 defaults, and the
' edit flag is mapped last.
Option Explicit On
Option Strict On

Namespace V65toV72.Address
	''' <summary>
	''' GroupAbbrList Parameter
	''' </summary>
	''' <remarks></remarks>
Public Class CGroupAbbr

	Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection

		Dim destColl As New DataObjectV72.Device.Address.CGroupAbbrCollection()
		For Each tmpSource As DataObjectV65.Device.Address.CGroupAbbr In sourceList
			destColl.Add(Convert(tmpSource))
		Next
		Return destColl

	End Function

	Public Overloads Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr

		''Default
		Dim ret As New DataObjectV72.Device.Address.CGroupAbbr
		ret.SetDefault(True)

		ret.GroupAbbrNo = source.GroupAbbrNo
		ret.Name = source.Name
		ret.SendGroup = source.SendGroup

		' A new list is built and filled item by item, so the V72 entry does not share the V65
		' list object, and an empty source list gives an empty V72 list.
		ret.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
		For Each item As String In source.AbbrNoList
			ret.AbbrNoList.Add(item)
		Next

		ret.Model = source.Model
		ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return ret

	End Function


End Class
End Namespace
