' Converts V512s program-key entries into V611 entries, one per source entry, with nothing
' filtered out. Each entry gets SetDefault(True) and is then filled by CTransferByReflection on
' the same instance. Last, it receives its edit flag mapped by CCommon.GetEditFlag, which
' overrides whatever the transfer copied there.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V512stoV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device

Namespace V512stoV611.Address

	Public Class CProgramKey

#Region "機能名：..."

		Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection

			Dim lstDest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection

			Dim item As DataObjectV512s.Device.Address.CProgramKey

			For Each item In sourceList
				lstDest.Add(CProgramKey.Convert(item))
			Next

			Return lstDest

		End Function

#End Region

#Region "機能名：..."

		Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey

			Dim objDest As Object
			Dim Dest As New DataObjectV611.Device.Address.CProgramKey

			Dest.SetDefault(True)
			' Only Dest is returned, so the result depends on Transfer writing into the object it
			' receives rather than replacing objDest.
			objDest = Dest
			CTransferByReflection.Transfer(source, objDest)

			' 編集状態を変換
			Dest.EditFlag = DataConvertV611.UnityToUnity.V512stoV611.Common.CCommon.GetEditFlag(source.EditFlag)

			Return Dest
		End Function

#End Region

	End Class


End Namespace
