Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Common

Namespace V64toV72.Address

	''' <summary>
	''' Converts group entries from V64 to V72 field by field, after loading V72 defaults.
	''' </summary>
	Public Class CGroupAbbr

#Region "Function"

		''' <summary>
		''' Convert the PSA 64 object to the PSA 72 object.
		''' </summary>
		''' <param name="sourceList">The input PSA 64 collection.</param>
		''' <returns>The converted PSA 72 collection.</returns>
		Public Shared Function Convert(sourceList As DataObjectV64.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
			Dim result As New DataObjectV72.Device.Address.CGroupAbbrCollection
			For Each tmpGroupAbbr As DataObjectV64.Device.Address.CGroupAbbr In sourceList
				result.Add(Convert(tmpGroupAbbr))
			Next '/* /* For Each tmpGroupAbbr */ */
			Return result
		End Function '/* /* Convert */ */

		''' <summary>
		''' Convert the PSA 64 object to the PSA 72 object.
		''' </summary>
		''' <param name="source">The input PSA 64 object.</param>
		''' <returns>The converted PSA 72 object.</returns>
		Public Shared Function Convert(source As DataObjectV64.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
			Dim result As New DataObjectV72.Device.Address.CGroupAbbr
			' Defaults are loaded first because only the fields below are copied. Every other V72
			' property keeps its default.
			result.SetDefault(True)

			' GroupAbbrNo
			result.GroupAbbrNo = source.GroupAbbrNo

			' Name
			result.Name = source.Name

			' SendGroup()
			result.SendGroup = source.SendGroup

			' AbbrNoList
			result.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
			' A new list is built, so the V72 entry does not share the V64 list. Order is kept,
			' and an empty source list gives an empty list.
			For Each tmpstrAbbrNo As String In source.AbbrNoList
				result.AbbrNoList.Add(tmpstrAbbrNo)
			Next '/* /* For Each tmpstrAbbrNo */ */

			' Model
			result.Model = source.Model

			'ReferLicence
			result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo

			' Unlike CAbbr, the group entry keeps the source's ReferLicence values, including
			' UseReferLicence and ReferGroupNo.
			result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

			result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			'EditFlag
			result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return result
		End Function '/* /* Convert */ */

#End Region

	End Class '/* /* CGroupAbbr */ */

End Namespace '/* /* DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Address */ */
