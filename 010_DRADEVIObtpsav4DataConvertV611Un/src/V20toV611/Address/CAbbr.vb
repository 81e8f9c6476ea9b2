' Converts abbreviation data from the 2020 model to the 6.11 model by chaining three converters:
' 2020→2.3, 2.3→3.0 and 3.0→6.11. It covers whole collections, moving into an existing collection,
' and single items. Each call builds temporary 2.3 and 3.0 objects inside one expression and keeps
' no state.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV611.Address
	''' <summary>
	''' データ変換(ユニティ―)
	''' </summary>
	''' <remarks>V20toV611</remarks>
	Public Class CAbbr
		''' <summary>
		''' 略称情報コレクション型の変換
		''' </summary>
		''' <param name="sourceList">変換前オブジェクト</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection

			' Each stage builds a new collection from the previous one. The last stage gives the
			' 6.11 collection that is returned.
			Return V30toV611.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)))

		End Function
		''' <summary>
		''' 略称情報コレクション型の変換
		''' </summary>
		''' <param name="sourceList">変換前オブジェクト</param>
		''' <param name="destList">変換後オブジェクト</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <remarks></remarks>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			' The two earlier stages only create temporary collections. The final stage fills
			' destList from intStartIndex and returns its Integer result.
			Return V30toV611.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

		End Function
		''' <summary>
		''' 略称情報クラス型の変換
		''' </summary>
		''' <param name="source">変換前オブジェクト</param>
		''' <param name="dest">変換後オブジェクト</param>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr

			' Nothing is cast to the 2.3 and 3.0 CAbbr types so that the compiler can choose the
			' overloaded ConvertItem that takes that version's item type. Only the final stage
			' receives the caller's dest.
			Return V30toV611.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, CType(Nothing, DataObjectV23.Device.Address.CAbbr)), CType(Nothing, DataObjectV30.Device.Address.CAbbr)), dest)

		End Function
	End Class
End Namespace
