' Converts V345 program key entries to V53 ones, singly or per collection in source order. Each
' new entry gets defaults, then members copied by CTransferByReflection, and finally the edit flag
' mapped by GetEditFlag, which overrides whatever the transfer wrote.
Imports SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V345toV53.Address
	''' <summary>
	''' HotKey
	''' </summary>
	Public Class CProgramKey
		''' <summary>
		''' Convert Collection
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As SourceAddress.CProgramKeyCollection) As DestAddress.CProgramKeyCollection
			Dim list As New DestAddress.CProgramKeyCollection
			For Each instance As SourceAddress.CProgramKey In sourceList
				list.Add(Convert(instance))
			Next
			Return list
		End Function
		''' <summary>
		''' Convert Instance
		''' </summary>
		Public Shared Function Convert(ByVal source As SourceAddress.CProgramKey) As DestAddress.CProgramKey
			Dim instance As New DestAddress.CProgramKey
			instance.SetDefault(True)
			CTransferByReflection.Transfer(source, CType(instance, Object))
			instance.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return instance
		End Function
	End Class
End Namespace
