' Upgrades V23 address abbreviation entries and their collections to the V4.0 object model by
' chaining two converters. Each call first runs the V23toV30 converter to produce a V3.0
' intermediate, then passes that to the V30toV40 converter for the final object. The class itself
' holds no state.
Namespace V23toV40.Address
	''' <summary>
	''' Abbrクラス             </summary>
	''' <remarks></remarks>
	Public Class CAbbr
        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            ' The V23 collection is converted to a V3.0 collection first. The V30-to-V40 builder
            ' cannot accept V23 objects.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The V4.0 collection is built from the intermediate, and this is the only object
            ' returned to the caller.
            Dim blank As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection = UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(sourceV30)
            Return blank
        End Function

        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted up front. The move into destList therefore works
            ' on V3.0 items from the first index on.
            Dim sourceListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' destList and intStartIndex pass through unchanged, and the returned integer is the
            ' V30-to-V40 move's result, not one computed here.
            Dim intResult As Integer = UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(sourceListV30, destList, intStartIndex)
            Return intResult
        End Function

		''' <summary>
		''' 単一変換         </summary>
		''' <param name="source">変換元Ａｄｄｒｅｓｓ     </param>
        ''' <param name="dest">変換先Ａｄｄｒｅｓｓ     </param>
        ''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            ' The V3.0 abbreviation is built with no destination supplied, so no caller-owned
            ' object is involved in this step.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            ' The caller's ByRef dest reaches only the V30-to-V40 step, which decides whether to
            ' fill it or return a new object.
            Dim dest30 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr = UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(sourceV30, dest)
            Return dest30
        End Function


    End Class
End Namespace
