' Converts V62 abbreviated-address entries to V23 by going through V30. Each method first runs the
' V62→V30 converter, then passes that intermediate result to the matching V30→V23 converter and
' returns what it gives back. No field is mapped here, so any change in what gets carried over
' belongs in those two converters.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address

Namespace V62toV23.Address
	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
			'コレクションの生成
			Dim SrcV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.CreateCollection(sourceList)
			'コレクションにソース(変換済み)をコピーする
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(SrcV30)
		End Function

		''' <summary>
		''' The whole source list is first converted into a new V30 collection. destList and
		''' intStartIndex are then passed on to the V30→V23 MoveCollection, and its count is
		''' returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			'コレクションの生成
			Dim SrcV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.CreateCollection(sourceList)

			'destListでコピーする
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(SrcV30, destList, intStartIndex)

		End Function

		'2012.06.07 add start BHUnity00088
		Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
			Dim iCAbbrV62 As DataObjectV62.Device.Address.CAbbr = source
			' A Nothing target makes the V62→V30 step build a fresh intermediate object; only the
			' caller's dest reaches the final step.
			Dim iCAbbrV30 As v3.DataObjectV30.Device.Address.CAbbr = DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.ConvertItem(iCAbbrV62, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(iCAbbrV30, dest)
		End Function
		'2012.06.07 add end BHUnity00088
	End Class

End Namespace
