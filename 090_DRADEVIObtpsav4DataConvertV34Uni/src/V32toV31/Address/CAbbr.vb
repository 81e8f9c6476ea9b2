' Converts V3.2 address-book entries and collections to V3.1 by handing each call to the method of
' the same name on the library's V32toV31.Address.CAbbr. It offers create, move and item methods
' plus a pair of one-argument Convert overloads. All of them are stateless and add no validation.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address


Namespace V32toV31.Address


    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' ２つのデータオブジェクト間で アドレス帳 コレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Qualified so that the call reaches the library instead of binding to this CAbbr
            ' class and recursing.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でのアドレス帳 データコレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコレクションコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="destList">データコレクションコンバート先(V3.1)データオブジェクト</param>
        ''' <param name="intStartIndex">
        ''' データコレクションコンバート先(V3.1)データオブジェクトのコレクション開始インデックス
        ''' </param>
        ''' <returns>データコレクションコンバート先(V3.1)データオブジェクトのコレクション長</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer
            ' The index goes in and the returned length comes out with no adjustment. A
            ' replacement of destList by a ByRef library parameter would reach the caller's
            ' variable.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間で アドレス帳 アイテム データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' Fills a caller-supplied V3.1 entry from one V3.2 entry. Take the returned entry as
            ' the converted result.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間での アドレス帳 コレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Resolved at compile time when the argument is declared as CAbbrCollection. The
            ' library supplies the V3.1 collection because no destination is given.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間での アドレス帳 アイテム データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' Single-entry overload. The argument's declared type, not its runtime content,
            ' decides whether this overload or the collection overload is used.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.Convert(source)
        End Function

    End Class

End Namespace
