Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV511s.Common
Namespace V612toV511s.Address
	''' <summary> 
	''' Class for CProgramKey conversion from Type string DataObjectV612.Device.Address.CProgramKey 
	''' To DataObjectV511s.Device.Address.CProgramKey
	''' </summary>
	Public Class CProgramKey
		''' <summary>
		''' Convert to CProgramKey object from CProgramKey
		''' </summary>
		''' <param name="sourceList">Source of CProgramKey</param>
		''' <returns>Dest of CProgramKey </returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV511s.Device.Address.CProgramKeyCollection
			' Converts every program key with no send mode filtering, keeping the source order.
			Dim listTemp = New DataObjectV511s.Device.Address.CProgramKeyCollection()
			For Each itemSource As DataObjectV612.Device.Address.CProgramKey In sourceList
				listTemp.Add(Convert(itemSource))
			Next
			'Result
			Return listTemp
		End Function
		''' <summary>
		''' Convert to CProgramKey object from CProgramKey
		''' </summary>
		''' <param name="source">Source of CProgramKey</param>
		''' <returns>Dest of CProgramKey </returns>
		Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV511s.Device.Address.CProgramKey
			Dim dest As New DataObjectV511s.Device.Address.CProgramKey
			' Defaults are set before the reflection copy so properties it does not fill keep
			' them. EditFlag is then overwritten with the value mapped to the older enum.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
