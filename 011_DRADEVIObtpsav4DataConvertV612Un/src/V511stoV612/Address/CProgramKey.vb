Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V511stoV612.Common

Namespace V511stoV612.Address

	''' <summary>
	''' Convert between CProgramKey and CProgramKey
	''' </summary>
	''' <remarks></remarks>
	Public Class CProgramKey
		''' <summary>
		''' Convert a program key of V511s to a program key of V612。
		''' </summary>
		''' <param name="sourceList">Source collection(V511s)</param>
		''' <returns>Collection after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(sourceList As DataObjectV511s.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
			' Every program key is converted in source order. No send-mode filtering is applied,
			' and an empty source gives an empty collection.
			Dim destList As New DataObjectV612.Device.Address.CProgramKeyCollection
			For Each srcItem As DataObjectV511s.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(srcItem))
			Next
			Return destList
		End Function

		''' <summary>
		''' Convert a program key of V511s to a program key of V612。
		''' </summary>
		''' <param name="source">V511s instance</param>
		''' <returns>Instance after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(source As DataObjectV511s.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey
			'Set the default value
			Dim dest As New DataObjectV612.Device.Address.CProgramKey
			' SetDefault must come before the transfer, or the copied values would be reset.
			dest.SetDefault(True)

			'Convert all items under CProgramKey of V612
			CTransferByReflection.Transfer(source, CType(dest, Object))

			'Set in dest without using reflection
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			' EditFlag is assigned after the transfer and mapped to the V612 enum, so it is the
			' value returned.
			Return dest
		End Function
	End Class

End Namespace
