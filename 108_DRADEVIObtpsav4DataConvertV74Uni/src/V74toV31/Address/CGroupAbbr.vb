' Converts V74 group abbreviated-address entries into V31 ones. The collection overload builds a
' new V31 collection and passes each source item, in order, through the single-item overload, so
' the result has the same count and order.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV31.Common

Namespace V74toV31.Address
	''' <summary>
	''' Address GroupAbbr Conversion
	''' </summary>
	Public Class CGroupAbbr
		''' <summary>
		''' Address GroupAbbr Conversion Method
		''' </summary>
		Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

			For Each disItem As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr In sourceList

				destList.Add(Convert(disItem))

			Next

			Return destList

		End Function

		''' <summary>
		''' Address GroupAbbr Conversion Method
		''' </summary>
		Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr

			Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
			' SetDefault runs before the copies, so V31 members not set below keep what it
			' assigns.
			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			' A fresh list is built and filled entry by entry, so dest never holds the source's
			' list object.
			dest.AbbrNoList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CAbbrNoList

			For Each disItem As String In source.AbbrNoList
				dest.AbbrNoList.Add(disItem)
			Next

			dest.Model = source.Model

			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function
	End Class
End Namespace
