' Converts V34 short-form address entries and their collections down to the V2 data objects by
' chaining three steps: V34 to V30, V30 to V23, then V23 to V20 from the V2 conversion library.
' Each stage's output is the next stage's input, and only the last stage sees the caller's
' destination.
Namespace V34toV20.Address
	''' <summary>
	''' CAbbrクラスの変換を行う
	''' </summary>
	Public Class CAbbr

		''' <summary>
		'''V34のCAbbrCollectionからV2のCAbbrCollectionへの変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCAbbrCollectionを指定します。</param>
		''' <returns>変換後のCAbbrCollectionを返します。</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
			' The whole V34 collection is converted to V30 and then to V23 before the final step
			' runs.
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V34toV30.Address.CAbbr.CreateCollection(sourceList))
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(objV23)
		End Function

		''' <summary>
		'''V34のCAbbrCollectionからV2のCAbbrCollectionへの変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCAbbrCollectionを指定します。</param>
		''' <param name="destList">変換後のCAbbrコレクションを指定します。</param>
		''' <param name="intStartIndex">変換を開始する行位置を指定します。</param>
		''' <returns>変換後件数を返します。</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection _
		, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' All of sourceList goes through the first two stages regardless of intStartIndex. The
			' start index and destList reach only the final V23-to-V20 call, whose count is
			' returned.
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V34toV30.Address.CAbbr.CreateCollection(sourceList))
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(objV23, destList, intStartIndex)
		End Function

		''' <summary>
		'''V34のCAbbrからV2のCAbbrへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCAbbrを指定します。</param>
		''' <param name="dest">nothingを指定してください</param>
		''' <returns>変換後のCAbbrを返します。</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr _
		, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
			' The intermediate stages get Nothing as dest and only their returned objects are
			' used, so no caller object is touched before the last stage.
			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V34toV30.Address.CAbbr.ConvertItem(source, Nothing)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = V30toV23.Address.CAbbr.ConvertItem(objV30, Nothing)
			' dest is handed only to this final stage, without an instance being created here when
			' it is Nothing.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(objV23, dest)
		End Function

	End Class
End Namespace
