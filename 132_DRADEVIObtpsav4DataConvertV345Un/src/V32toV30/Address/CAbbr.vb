' Converts abbreviated address entries from V32 to V30 objects by two routes. CreateCollection,
' MoveCollection and ConvertItem chain through V31, passing the V32 input to the V32toV31
' converter and its result to V31toV30. The Convert overloads map directly instead: the list
' overload calls the item overload once per entry. The item overload builds a defaulted V30
' object, fills it through CTransferByReflection.Transfer and then remaps the edit flag.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV30.Address

''' <summary>
''' 省略宛先クラス
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' アイテムを変換
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

        Dim destList As DataObjectV31.Device.Address.CAbbrCollection = Nothing

        destList = V32toV31.Address.CAbbr.CreateCollection(sourceList)
        CreateCollection = V31toV30.Address.CAbbr.CreateCollection(destList)

    End Function

    ''' <summary>
    ''' リストを変換
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                                                    ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        Dim tmpSourceList As DataObjectV31.Device.Address.CAbbrCollection = Nothing

        ' The source is first turned into a full V31 collection, so destList is only written by
        ' the V31toV30 move, from intStartIndex on.
        tmpSourceList = V32toV31.Address.CAbbr.CreateCollection(sourceList)
        MoveCollection = V31toV30.Address.CAbbr.MoveCollection(tmpSourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' アイテムを変換
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr

        Dim tmpWork As DataObjectV31.Device.Address.CAbbr = Nothing
        Dim tmpDest As DataObjectV31.Device.Address.CAbbr

        ' tmpWork is only the first step's destination argument. The second step reads the
        ' returned tmpDest.
        tmpDest = V32toV31.Address.CAbbr.ConvertItem(source, tmpWork)
        ConvertItem = V31toV30.Address.CAbbr.ConvertItem(tmpDest, dest)

    End Function

    ''' <summary>
    ''' リストを変換
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        ' The result is always a new collection. An empty source gives an empty one, while a
        ' Nothing source makes the For Each throw.
        Dim destCList As New DataObjectV30.Device.Address.CAbbrCollection

        For Each source As DataObjectV32.Device.Address.CAbbr In sourceList
            destCList.Add(Convert(source))
        Next
        Return destCList
    End Function

    ''' <summary>
    ''' 変換
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim dest As New DataObjectV30.Device.Address.CAbbr

        ' Defaults are set before the transfer so that transferred values overwrite them, not the
        ' other way round.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))
        ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag is the one
        ' kept, whatever the transfer wrote there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Convert = dest

    End Function

End Class

End Namespace
