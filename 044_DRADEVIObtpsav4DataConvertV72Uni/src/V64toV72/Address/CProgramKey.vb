Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Common

Namespace V64toV72.Address

	Public Class CProgramKey

#Region "Function"

		''' <summary>
		''' Convert the PSA 64 object to the PSA 72 object.
		''' </summary>
		''' <param name="sourceList">The input PSA 64 collection.</param>
		''' <returns>The converted PSA 72 collection.</returns>
		Public Shared Function Convert(sourceList As DataObjectV64.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
			Dim result As New DataObjectV72.Device.Address.CProgramKeyCollection
			For Each tmpProgramKey As DataObjectV64.Device.Address.CProgramKey In sourceList
				result.Add(Convert(tmpProgramKey))
			Next '/* /* For Each tmpProgramKey */ */
			Return result
		End Function '/* /* Convert */ */

		''' <summary>
		''' Convert the PSA 64 object to the PSA 72 object.
		''' </summary>
		''' <param name="source">The input PSA 64 object.</param>
		''' <returns>The converted PSA 72 object.</returns>
		Public Shared Function Convert(source As DataObjectV64.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
			Dim result As New DataObjectV72.Device.Address.CProgramKey
			' Defaults go in first so that properties the reflection copy leaves untouched still
			' have V72 defaults.
			result.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(result))
			' This comes after the transfer so the mapped flag is what remains on the result.
			result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return result
		End Function '/* /* Convert */ */

#End Region

	End Class '/* /* CProgramKey */ */

End Namespace '/* /* DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Address */ */
