' Converts program key entries from V53 to V512s. The collection overload converts every entry in
' order. The item overload applies SetDefault(True) to a new instance, copies values onto it with
' CTransferByReflection.Transfer, and then sets EditFlag through Common.CCommon.GetEditFlag.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address

Namespace V53tov512s.Address
	''' <summary>
	''' 	プログラム宛先をコンバートします。
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Class CProgramKey
		''' <summary>
		''' 	プログラム宛先のコレクションをコンバートします。
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function Convert(ByVal sourceList As SrcAddress.CProgramKeyCollection) As DestAddress.CProgramKeyCollection
			Dim destList As New DestAddress.CProgramKeyCollection()

			For Each source As SrcAddress.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' 	プログラム宛先をコンバートします。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>変換結果</returns>
		Public Shared Function Convert(ByVal source As SrcAddress.CProgramKey) As DestAddress.CProgramKey
			Dim objDest As Object
			Dim dest As New DestAddress.CProgramKey()
			dest.SetDefault(True)
			objDest = dest
			CTransferByReflection.Transfer(source, objDest)
			' Set after the transfer, so the mapped edit flag replaces whatever value the transfer
			' wrote.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
