' Converts V345 group address entries to V53 ones, either one at a time or for a whole collection
' in source order. Each new entry starts from defaults. It then takes the group number, name, send
' group, model and licence settings from the source, gets a fresh copy of the member number list,
' and finally receives the mapped edit flag.
Imports SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address


Namespace V345toV53.Address
	''' <summary>
	''' GroupAddress
	''' </summary>
	Public Class CGroupAbbr
		''' <summary>
		''' Convert Collection
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As SourceAddress.CGroupAbbrCollection) As DestAddress.CGroupAbbrCollection
			Dim list As New DestAddress.CGroupAbbrCollection
			For Each instance As SourceAddress.CGroupAbbr In sourceList
				list.Add(Convert(instance))
			Next
			Return list
		End Function
		''' <summary>
		''' Convert Instance
		''' </summary>
		Public Shared Function Convert(ByVal source As SourceAddress.CGroupAbbr) As DestAddress.CGroupAbbr
			Dim instance As New DestAddress.CGroupAbbr
			instance.SetDefault(True)

			instance.GroupAbbrNo = source.GroupAbbrNo
			instance.Name = source.Name
			instance.SendGroup = source.SendGroup

			' A new list is created, so the destination never shares the source's list. Its number
			' strings are appended in source order, and an empty source list gives an empty list.
			instance.AbbrNoList = New DestAddress.Parameter.CAbbrNoList
			Dim element As String
			For Each element In source.AbbrNoList
				instance.AbbrNoList.Add(element)
			Next

			instance.Model = source.Model

			'ReferLicence
			instance.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			instance.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			instance.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			'EditFlag
			instance.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return instance
		End Function
	End Class
End Namespace
