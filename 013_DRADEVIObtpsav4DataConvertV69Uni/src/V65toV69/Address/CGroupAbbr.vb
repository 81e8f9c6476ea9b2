' Converts V65 group abbreviation entries into V69 ones, one per source entry and in source order.
' Each item starts from V69 defaults, then receives its group number, name, send group, model,
' member numbers and reference licence settings by explicit copies, and finally a mapped edit
' flag.
Option Strict Off
Option Explicit On

Namespace V65toV69.Address
	Public Class CGroupAbbr

		''' <summary>
		''' Convert the collection of groupabbr
		''' </summary>
		''' <param name="sourceList">sourceList</param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CGroupAbbrCollection) As DataObjectV69.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV69.Device.Address.CGroupAbbrCollection
            For Each src As DataObjectV65.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(src))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CGroupAbbr) As DataObjectV69.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV69.Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            'Abbr No List
            dest.AbbrNoList = New DataObjectV69.Device.Address.Parameter.CAbbrNoList
            ' AbbrNoList is replaced with a new list and filled in source order, so an empty
            ' source list gives an empty, non-null list.
            For Each src As String In source.AbbrNoList
                dest.AbbrNoList.Add(src)
            Next

            dest.Model = source.Model
            'Refer Licence Info
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
