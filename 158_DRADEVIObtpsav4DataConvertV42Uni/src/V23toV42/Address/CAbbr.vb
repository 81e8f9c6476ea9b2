' Converts V23 abbreviated-address entries to V42 types in two hops: each input is first turned
' into its V30 form by the V23toV30 converter, and that result is then fed to the V30toV42
' converter. The V30 object lives only for the call, and the caller's destination is given only to
' the second hop.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV42.Address
    Public Class CAbbr

#Region "コレクション変換"
        ''' <summary>
        ''' すべてのデータを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元となるデータリスト</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection

            ' The whole V23 list becomes a V30 collection before any V42 item is built.
            Return V30toV42.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' 2つの間のすべてのデータを変換し、変換後のリストへ移す。
        ''' </summary>
        ''' <param name="sourceList">変換対象のコレクション</param>
        ''' <param name="destList">変換後のコレクション</param>
        ''' <param name="intStartIndex">変換後の編入開始位置</param>
        ''' <returns>移した数</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim objV30 As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The full V30 copy exists before the move starts, so both collections are held during
            ' the call.
            objV30 = V23toV30.Address.CAbbr.CreateCollection(sourceList)

            ' intStartIndex and destList apply only to the V42 side; the count returned is the
            ' V30toV42 step's.
            Return V30toV42.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)
        End Function
#End Region
#Region "単一データの変換"

        ''' <summary>
        ''' ひとつのデータを複数の内容に変換する
        ''' </summary>
        ''' <param name="source">変換元となるデータリスト</param>
        ''' <param name="dest">変換後複数データ</param>
        ''' <returns>変換後内容</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr _
                ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr

            ' The first hop gets Nothing as its destination, so only its returned V30 object is
            ' used.
            Return V30toV42.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function

#End Region

    End Class
End Namespace
