' Converts V3.2 address abbreviation data into V2.3 data objects in two steps. V32toV30 produces a
' V3.0 object or collection, which is then passed to V30toV23. The first step always gets Nothing
' as its destination, so any caller-supplied destination reaches only the V30toV23 converter.
' Every method is shared and returns that second step's result.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V32toV23.Address
Public Class CAbbr
#Region "V3.2型のコレクションをV2型へ変換する"
	''' <summary>
	''' V3.2 → V2変換
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns>変換後</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
		' V23Value actually holds the V3.0 intermediate collection, which is handed straight to
		' the V30toV23 stage.
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V32toV30.Address.CAbbr.CreateCollection(sourceList)
		Return V30toV23.Address.CAbbr.CreateCollection(V23Value)
	End Function

	''' <summary>
	''' V3.2 → V2変換(パラメータ指定Nothingなし)
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <param name="destList">変換前・後(要素数は元の要素数以上)</param>
	''' <param name="intStartIndex">変換前のデータの変換開始位置(変換前コレクションのインデックスを渡す)</param>
	''' <returns>変換数(変換前の要素数)</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		' The whole sourceList is first converted into a new V3.0 collection. Only then does
		' V30toV23 move it into destList at intStartIndex.
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V32toV30.Address.CAbbr.CreateCollection(sourceList)
		Dim intConvCount As Integer = V30toV23.Address.CAbbr.MoveCollection(V23Value, destList, intStartIndex)
		Return intConvCount
	End Function
#End Region

#Region "V3.2型の要素をV2型の要素にコピーする"
	''' <summary>
	''' V3.2 → V2変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換後</param>
	''' <returns>変換後Object名</returns>
	''' <remarks></remarks>
	Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V32toV30.Address.CAbbr.ConvertItem(source, Nothing)
		' dest is passed on ByRef, so if the V30toV23 stage replaces it, the caller's variable
		' follows.
		Return V30toV23.Address.CAbbr.ConvertItem(V23Value, dest)
	End Function

#End Region
End Class
End Namespace
