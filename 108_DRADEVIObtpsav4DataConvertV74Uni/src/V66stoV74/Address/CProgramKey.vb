' Converts V66s program-key entries to V74, either singly or as a collection converted item by
' item in source order. Each item is set to V74 defaults, filled from the source by
' CTransferByReflection.Transfer, and then given an edit flag mapped by CCommon.GetEditFlag, which
' replaces whatever the transfer wrote there.
#Region " CProgramKey "

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66stoV74.Common

Namespace V66stoV74.Address
	''' <summary>
	''' コピーマシンプログラム登録キー情報の変換機能
	''' </summary>
	''' <remarks></remarks>
	Public Class CProgramKey

		Public Shared Function Convert(ByVal sourceList As DataObjectV66s.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
			Dim destList As New CProgramKeyCollection
			For Each srcAbbr As DataObjectV66s.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(srcAbbr))
			Next
			Return destList
		End Function
		Public Shared Function Convert(ByVal source As DataObjectV66s.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
			Dim dest As New DataObjectV74.Device.Address.CProgramKey
			dest.SetDefault(True)
			Dim obj As Object = dest
			CTransferByReflection.Transfer(source, obj)
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
#End Region
