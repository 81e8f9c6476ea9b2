' Converts CAbbr address data from V23 to V30. Unlike the V20 to V60 wrappers, each method makes a
' single call to the matching V23toV30 converter in the v3 library and returns its result
' unchanged. Every argument is passed through as given. TO_V23 is an alias of DRADEVIO.bt.psa.v2,
' so the source types come from that library's DataObjectV23 namespace.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2
Imports TO_V23 = DRADEVIO.bt.psa.v2
Imports TO_V30 = DRADEVIO.bt.psa.v3
Namespace V23toV30.Address
    Public Class CAbbr
        ''' <summary>
        '''     V23 -> V30 コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換するオブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As TO_V23.DataObjectV23.Device.Address.CAbbrCollection) As TO_V30.DataObjectV30.Device.Address.CAbbrCollection

            Return TO_V30.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        '''     V23 -> V30 コレクションのマージ変換
        ''' </summary>
        ''' <param name="sourceList">変換するオブジェクト</param>
        ''' <param name="destList">変換後オブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>開始インデックス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As TO_V23.DataObjectV23.Device.Address.CAbbrCollection, _
          ByRef destList As TO_V30.DataObjectV30.Device.Address.CAbbrCollection, _
          ByVal intStartIndex As Integer) As Integer
            ' destList is forwarded ByRef, so if the V30 converter replaces it, the caller sees
            ' the new collection. The Integer returned is passed back as is.
            Return TO_V30.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        '''     V23 -> V30 オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As TO_V23.DataObjectV23.Device.Address.CAbbr, _
         ByRef dest As TO_V30.DataObjectV30.Device.Address.CAbbr) As TO_V30.DataObjectV30.Device.Address.CAbbr
            ' dest is forwarded ByRef in the same way, and callers get the converted item from the
            ' return value.
            Return TO_V30.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
