' Converts short address entries from V3.0 data objects down to V2.0 by stepping through V2.3.
' Each method calls this project's V30toV23 Address.CAbbr method, then passes its V2.3 result to
' the V23toV20 method of the imported CV23 library. The class keeps no state.
Imports D20DO = DRADEVIO.bt.psa.v2.DataObject
Imports D20DOC = DRADEVIO.bt.psa.v2.DataObject.Collection
Imports D20DOE = DRADEVIO.bt.psa.v2.DataObject.Enum
Imports D23DO = DRADEVIO.bt.psa.v2.DataObjectV23
Imports D23DOE = DRADEVIO.bt.psa.v2.DataObjectV23.Enum
Imports D30DO = DRADEVIO.bt.psa.v3.DataObjectV30
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV54
Imports CV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V30toV20.Address
    ''' <summary>
    ''' 短縮アドレスクラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>CAbbrCollectionの作成</summary>
        Public Shared Function CreateCollection(ByVal sourceList As D30DO.Device.Address.CAbbrCollection) As D20DO.Device.Address.CAbbrCollection
            Dim tmp23 = V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return CV23.V23toV20.Address.CAbbr.CreateCollection(tmp23)
        End Function

        ''' <summary>CAbbrCollectionを分割する</summary>
        Public Shared Function MoveCollection(ByVal sourceList As D30DO.Device.Address.CAbbrCollection, _
                                              ByRef destList As D20DO.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The entire source is converted into a V2.3 collection first, so intStartIndex counts
            ' positions in that collection and the full conversion is repeated on every call.
            Dim tmp23 = V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return CV23.V23toV20.Address.CAbbr.MoveCollection(tmp23, destList, intStartIndex)
        End Function

        ''' <summary>CAbbrオブジェクトの変換</summary>
        ''' <param name="source">設定元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクトの参照</param>
        ''' <returns>設定先オブジェクトの参照</returns>
        Public Shared Function ConvertItem(ByVal source As D30DO.Device.Address.CAbbr, ByRef dest As D20DO.Device.Address.CAbbr) As D20DO.Device.Address.CAbbr
            ' The first step gets Nothing as its destination; the caller's dest, passed ByRef,
            ' reaches only the V2.3 to V2.0 step.
            Dim tmp23 = V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return CV23.V23toV20.Address.CAbbr.ConvertItem(tmp23, dest)
        End Function


    End Class

End Namespace
