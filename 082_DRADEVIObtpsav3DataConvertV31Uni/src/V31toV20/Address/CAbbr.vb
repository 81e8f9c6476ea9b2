' Converts CAbbr data and collections from the V31 model down to the V20 model by chaining three
' existing converters: V31 to V30, V30 to V23 and V23 to V20. No method maps any field itself.
' Each feeds one stage's output into the next and returns what the last stage produces.
Namespace V31toV20.Address
    Public Class CAbbr

#Region "短縮情報"

#Region "静的メソッド"
        ''' <summary>
        ''' データコレクションオブジェクトの作成を行います。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' Each intermediate collection is built by its own stage, and the V20 collection
            ' returned is whatever the last stage creates.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' データコレクションオブジェクトの移送を行います。
        ''' </summary>
        ''' <param name="sourceList">元データコレクション</param>
        ''' <param name="destList">先データコレクション</param>
        ''' <param name="intStartIndex">先データコレクション検索開始Index</param>
        ''' <returns>有効データ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The whole source is first turned into a complete V23 collection. Only the final
            ' V23-to-V20 stage works with destList and intStartIndex, and its count is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 短縮データクラスの変換を行います。
        ''' </summary>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' The two intermediate stages receive Nothing as destination and so build new objects;
            ' the caller's dest is passed only to the last stage, which decides how it is filled.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

#End Region
#End Region

    End Class
End Namespace
