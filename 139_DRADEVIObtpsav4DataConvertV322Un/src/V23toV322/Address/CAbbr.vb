' Converts short-hand destination data from the V23 object model to the V322 model in two stages.
' Each method turns the V23 input into a V40 object with the V23-to-V40 converter, then passes
' that object to the matching V40-to-V322 converter and returns its result. No state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address

Namespace V23toV322.Address

''' <summary>
''' 短縮宛先
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    ''' <summary>
    ''' 短縮宛先
    ''' </summary>
    ''' <param name="sourceList">commonAPIオブジェクト</param>
    ''' <returns>short_hand destination</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As CAbbrCollection
        ' commonAPIオブジェクト→V40オブジェクト
        Dim _CAbbrCollection As v4.DataObjectV40.Device.Address.CAbbrCollection
        ' The whole V23 list becomes one V40 collection, which is the only input to the second
        ' stage.
        _CAbbrCollection = v4.DataConvertV322.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList)

        '     V40オブジェクト→V322オブジェクト
        CreateCollection = V40toV322.Address.CAbbr.CreateCollection(_CAbbrCollection)
    End Function

    ''' <summary>
    ''' 短縮宛先（リスト）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                    ByRef destList As CAbbrCollection, _
                                    ByVal intStartIndex As Integer) As Integer
        ' commonAPIオブジェクト→V40オブジェクト
        Dim _CAbbrCollection As v4.DataObjectV40.Device.Address.CAbbrCollection
        ' A complete new V40 collection is built here. Only the second stage writes into destList
        ' from intStartIndex, and its integer result is returned as is.
        _CAbbrCollection = v4.DataConvertV322.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList)

        'V40オブジェクト→V322オブジェクト
        MoveCollection = V40toV322.Address.CAbbr.MoveCollection(_CAbbrCollection, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' 短縮宛先（アイテム）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr

        ' Nothing goes in as the V40 destination, so the caller's dest reaches only the V322 step.
        Dim _Abbr As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
        ' commonAPIオブジェクト→V40オブジェクト
        _Abbr = v4.DataConvertV322.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(source, Nothing)

        'V40オブジェクト→V322オブジェクト
        Return V40toV322.Address.CAbbr.ConvertItem(_Abbr, dest)

    End Function

End Class
End Namespace
