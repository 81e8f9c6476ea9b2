' Converts V23 abbreviated-recipient address entries and lists to V74. Each one passes first
' through the V23toV30 Address converter in DataConvertV30, then through the V30toV74 converter,
' and the second stage's result is returned. The methods share no state and can be called in any
' order.
Namespace V23toV74.Address
#Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvert.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
#End Region

    Public Class CAbbr

#Region "短縮受信者格納リストのコンバート"

        ''' <summary>
        ''' 短縮受信者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection
            ' Only the V74 collection is returned; the intermediate V30 collection is built and
            ' discarded within this call.
            Return DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' 短縮受信者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>取得数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection,
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection,
        ByVal intStartIndex As Integer) As Integer
            ' The full source list is converted to V30 before intStartIndex is applied by the
            ' V30toV74 MoveCollection. The index therefore refers to positions in that converted
            ' list, and the count that stage returns is passed back unchanged.
            Return DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 短縮受信者アイテムのコンバート
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr
            ' Starts as Nothing. The V23toV30 ConvertItem's return value is what the V30toV74
            ' stage converts into dest and returns.
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Return DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, v30Source), dest)
        End Function

#End Region

    End Class
End Namespace
