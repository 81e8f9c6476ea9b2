' Converts V65 program key entries into new V72 ones, singly or as a whole collection in the same
' order. Each entry gets V72 defaults first, then the matching properties are copied through
' reflection, and finally the edit flag is mapped.
Option Explicit On
Option Strict On

Namespace V65toV72.Address
	''' <summary>
	''' ProgramKey Parameter
	''' </summary>
	''' <remarks></remarks>
Public Class CProgramKey

	Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection

		Dim destColl As New DataObjectV72.Device.Address.CProgramKeyCollection()
		For Each tmpSource As DataObjectV65.Device.Address.CProgramKey In sourceList
			destColl.Add(Convert(tmpSource))
		Next
		Return destColl

	End Function

	Public Overloads Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey

		''Default
		Dim ret As New DataObjectV72.Device.Address.CProgramKey
		ret.SetDefault(True)

		''Conbvert
		CTransferByReflection.Transfer(source, CObj(ret))

		' Set after the reflective copy, so the mapped flag overrides any value copied there.
		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return ret

	End Function

End Class
End Namespace
