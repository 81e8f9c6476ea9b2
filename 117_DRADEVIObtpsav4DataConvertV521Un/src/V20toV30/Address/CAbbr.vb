' Converts V20 abbreviated-address data to V30 by chaining two converters: V20toV23 first, then
' V23toV30. Each method only composes those two steps, so any change to either step reaches the
' load path and both save paths.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V20toV30.Address
    Public Class CAbbr

#Region "Loadコンバート"

        ''' <summary>
        ''' セッティングコレクションへの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
            'V20おわった　これまでのrevisionへ
            Dim dist As CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' dist is what the V23-to-V30 step builds from the intermediate V23 collection.
            Return dist
        End Function

#End Region

#Region "SAVEコンバート"

        ''' <summary>
        ''' セッティングリストへ登録
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">対象インデックス</param>
        ''' <returns>変換済み対象数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            'V20からのコンバート
            Dim objV23Class As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = _
                                                                        V20toV23.Address.CAbbr.CreateCollection(sourceList)
            'V23からのコンバート
            Dim i As Integer = V23toV30.Address.CAbbr.MoveCollection(objV23Class, destList, intStartIndex)
            ' i is the count returned by the V23-to-V30 step for items placed into destList from
            ' intStartIndex. The V20-to-V23 step is not given destList.
            Return i
        End Function

        ''' <summary>
        ''' アイテムへの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換済みアイテム</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The V23 step is given Nothing, not a destination. Only the caller's dest reaches the
            ' V30 step, and ByRef lets that step replace it.
            Return V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
