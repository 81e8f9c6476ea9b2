' Converts V42 group abbreviations into V612 ones. The collection overload passes every entry, in
' order, through the single-item overload. That overload starts from SetDefault(True) values and
' copies each field by hand.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V42toV612.Common

Namespace V42toV612.Address
Public Class CGroupAbbr

	Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection) As _
			DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection

		For Each item As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr In sourceList
			destList.Add(Convert(item))
		Next

		Return destList
	End Function

	Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr) As _
			DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr
		dest.SetDefault(True)

		dest.GroupAbbrNo = source.GroupAbbrNo
		dest.Name = source.Name
		dest.SendGroup = source.SendGroup
        ' A new AbbrNoList is created and filled number by number, so the target holds its own
        ' list in the same order as the source.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CAbbrNoList()
		For Each item As String In source.AbbrNoList
			dest.AbbrNoList.Add(item)
		Next
		dest.Model = source.Model

		' 2005.07.04 ZF1.5対応(Start) -----------------
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' Together with the line above, this copies all three ReferLicence values from the source,
        ' unlike CAbbr.ConvertItem, which fixes two of them.
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
		' 2005.07.04 ZF1.5対応(Start) -----------------

		Return dest
	End Function

End Class
End Namespace
