' Converts V66 program-key entries into V32 ones. Each entry is given defaults, filled by
' CTransferByReflection and then given an EditFlag mapped by GetEditFlag, and the collection
' overload does this for every entry in order.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV32.Common.CCommon

Namespace V66toV32.Address
	''' <summary>
	''' Converts program-key entries from V66 to V32 by reflection.
	''' </summary>
	Public Class CProgramKey

#Region "Public Method"

		Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CProgramKeyCollection) As v3.DataObjectV32.Device.Address.CProgramKeyCollection

			Dim destList As New v3.DataObjectV32.Device.Address.CProgramKeyCollection
			Dim item As v4.DataObjectV66.Device.Address.CProgramKey
			For Each item In sourceList
				destList.Add(CProgramKey.Convert(item))
			Next item

			Return destList

		End Function

		Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CProgramKey) As v3.DataObjectV32.Device.Address.CProgramKey

			Dim item As New v3.DataObjectV32.Device.Address.CProgramKey
			' Defaults come first, so the reflection copy and the EditFlag line after it override
			' them.
			item.SetDefault(True)

			Dim dest As Object = item
			CTransferByReflection.Transfer(source, dest)

			item.EditFlag = GetEditFlag(source.EditFlag)

			Return item
		End Function

#End Region

	End Class

End Namespace
