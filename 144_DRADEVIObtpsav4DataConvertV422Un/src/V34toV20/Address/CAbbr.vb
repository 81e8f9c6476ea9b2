' Converts CAbbr address book data from Ver3.4 down to Ver2.0 by chaining three converters in
' turn: V34toV30, then V30toV23, then the V23toV20 converter of the Ver2.3 conversion library.
' Each public function runs the first two steps itself and lets the final V23toV20 call produce or
' fill the Ver2.0 result. The Ver3.0 and Ver2.3 objects exist only as intermediates inside a call.
Namespace V34toV20.Address

    Public Class CAbbr

        ''' <summary>
        ''' アドレス帳(短縮)のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="sourceList">変換元のアドレス帳(短縮)</param>
        ''' <returns>変換先のアドレス帳(短縮)</returns>
        Public Shared Function CreateCollection(ByVal sourceList As  _
                                                  DataObjectV34.Device.Address.CAbbrCollection) As  _
                                                       DRADEVIO.bt.psa.v2.DataObject.Device. _
                                                          Address.CAbbrCollection

            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The inner call turns the Ver3.4 collection into Ver3.0 and the outer one turns that
            ' into Ver2.3. The order is fixed because each step accepts only the previous
            ' version's type.
            destList = V30toV23.Address.CAbbr.CreateCollection(V34toV30.Address.CAbbr.CreateCollection(sourceList))
            ' The Ver2.0 collection returned here is built from all of sourceList.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(destList))

        End Function

#Region "MoveCollection() - コレクションにコピー"
        ''' <summary>
        ''' コレクションにコピー
        ''' </summary>
        ''' <param name="sourceList">変換元のアドレス帳(短縮)コレクション</param>
        ''' <param name="destList">変換先のアドレス帳(短縮)コレクション</param>
        ''' <param name="intStartIndex">変換元コレクションのコピー元インデックスを表す整数値</param>
        ''' <returns>変換先コレクションのコピー先インデックスを表す整数値</returns>
        Public Shared Function MoveCollection(ByVal sourceList As  _
                                                DataObjectV34.Device.Address.CAbbrCollection,  _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection,  _
                                              ByVal intStartIndex As Integer) As Integer

            Dim destListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' All of sourceList is converted through Ver3.0 to Ver2.3 first. intStartIndex is
            ' applied only by the final V23toV20 MoveCollection, so the intermediate steps always
            ' process the full source.
            destListV23 = V30toV23.Address.CAbbr.CreateCollection(V34toV30.Address.CAbbr.CreateCollection(sourceList))

            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(destListV23,  _
                                                          destList,  _
                                                          intStartIndex))

        End Function
#End Region

#Region "ConvertItem() - アドレス帳(短縮)情報"
        ''' <summary>
        ''' アドレス帳(短縮)のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳(短縮)</param>
        ''' <param name="dest">変換先のアドレス帳(短縮)</param>
        ''' <returns>変換先のアドレス帳(短縮)</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr,  _
                                           ByRef dest As  _
                                                 DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As  _
                                                       DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' Both intermediate steps get Nothing as dest, so neither has an existing object to
            ' fill and each result feeds the next step. Only the caller's dest reaches the final
            ' step.
            sourceV23 = V30toV23.Address.CAbbr.ConvertItem(V34toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)

            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(sourceV23, dest))

        End Function
#End Region

    End Class
End Namespace
