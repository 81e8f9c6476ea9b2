' Converts address-book abbreviation data from the v2 data objects to the v5.3 data objects by
' nesting the v2.0→v2.3, v2.3→v3.0 and v3.0→v5.3 converters in one expression. CreateCollection
' builds a new v5.3 collection. MoveCollection merges into an existing one from a start index and
' returns the write position. ConvertItem converts one entry, with Nothing as destination for the
' two earlier stages. The caller's dest is passed only to the v5.3 stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV53.Address
    Public Class CAbbr

#Region "CreateCollection"

        ''' <summary>
        ''' データオブジェクト新規作成
        ''' </summary>
        ''' <param name="sourceList">v4.1.X CAbbrCollection</param>
        ''' <returns>v5.3 CAbbrCollection</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
        ) As CAbbrCollection

            Dim destList As CAbbrCollection

            ' The innermost call is evaluated first, so the data flows v2.0 to v2.3 to v3.0 to
            ' v5.3. A failure in any stage surfaces here with no partial result.
            destList = V30toV53.Address.CAbbr.CreateCollection( _
                       V23toV30.Address.CAbbr.CreateCollection( _
                       V20toV23.Address.CAbbr.CreateCollection(sourceList)))

            Return destList
        End Function

        ''' <summary>
        ''' データオブジェクトマージ
        ''' </summary>
        ''' <param name="sourceList">v4.1.X CAbbrCollection</param>
        ''' <param name="destList">unity CAbbrCollection[in,out]</param>
        ''' <param name="intStartIndex">書き込み開始位置</param>
        ''' <returns>書込位置</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
            , _
            ByRef destList As CAbbrCollection _
            , _
            ByVal intStartIndex As Integer _
        ) As Integer
            Dim i As Integer
            ' A complete v3.0 collection is built before the v5.3 merge. That merge is the only
            ' step that writes into destList, starting at intStartIndex.
            i = V30toV53.Address.CAbbr.MoveCollection( _
                V23toV30.Address.CAbbr.CreateCollection( _
                V20toV23.Address.CAbbr.CreateCollection(sourceList)), _
                destList, _
                intStartIndex)
            Return i
        End Function

#End Region

#Region "ConvertItem"

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CAbbr</param>
        ''' <param name="dest">v5.3 CAbbr[out]</param>
        ''' <returns>v5.3 CAbbr</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
            , _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
        ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            Dim mObj4 As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The earlier stages produce their own objects from Nothing destinations, so the
            ' caller's dest is untouched until the final call.
            mObj3 = V23toV30.Address.CAbbr.ConvertItem( _
                    V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            ' This is the only place dest is used, and the v5.3 result is returned as is.
            mObj4 = V30toV53.Address.CAbbr.ConvertItem(mObj3, dest)
            Return mObj4
        End Function

#End Region

    End Class
End Namespace
