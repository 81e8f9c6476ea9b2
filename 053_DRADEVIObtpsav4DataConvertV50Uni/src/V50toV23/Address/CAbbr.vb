' Converts V50 abbreviation data to the V23 model in two hops: V50 to V30 first, then the
' V30-to-V23 converter from the v3 conversion library. CreateCollection and MoveCollection each
' build a V30 collection from sourceList, and only the second hop sees destList and intStartIndex.
' ConvertItem passes the caller's dest only to that second hop.
Namespace V50toV23.Address
Public Class CAbbr

    ''' <summary>
    ''' コレクション作成（最初に必ず呼ぶ）
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

        ' The V30 collection is held in a local variable only to pass it on; it is not returned or
        ' kept.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V50toV30.Address.CAbbr.CreateCollection(sourceList)
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(resultV30)

        Return resultV23
    End Function

    ''' <summary>
    ''' 変換処理（一括）
    ''' </summary>
    ''' <param name="sourceList">検索結果　CAbbrCollection</param>
    ''' <param name="destList">変換結果 CAbbrCollection</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>(0:OK -1:NG)</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' Each call reconverts the whole sourceList to V30 before the move, rather than using any
        ' collection that CreateCollection made earlier.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V50toV30.Address.CAbbr.CreateCollection(sourceList)
        ' resultV20 holds the integer returned by the V30-to-V23 MoveCollection, which is passed
        ' back unchanged.
        Dim resultV20 As Integer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(resultV30, destList, intStartIndex)

        Return resultV20
    End Function

    ''' <summary>
    ''' 変換処理 
    ''' </summary>
    ''' <param name="source">検索結果 CAbbr</param>
    ''' <param name="dest">変換結果 CAbbr</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

        ' Passing Nothing as dest makes the V50-to-V30 hop work without an existing V30 object.
        ' The caller's ByRef dest goes only to the V30-to-V23 hop.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V50toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(resultV30, dest)

        Return resultV20
    End Function

End Class
End Namespace
