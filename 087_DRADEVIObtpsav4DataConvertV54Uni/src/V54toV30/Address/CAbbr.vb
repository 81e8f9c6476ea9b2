' Converts address abbreviation entries from the Ver.5.4 model to the Ver.3.0 model in two ways.
' CreateCollection, MoveCollection and ConvertItem pass the data through Ver.3.1 using two chained
' converters. The Convert overloads skip Ver.3.1: they build a defaulted Ver.3.0 object, copy
' matching members from the source by reflection, then set the edit flag from the source flag. The
' collection overload of Convert calls the item overload once per entry.
Imports myEXT = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Namespace V54toV30.Address
Public Class CAbbr

    ''' <summary>コレクションを指定して変換する</summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>変換はVer.5.4=>Ver.3.1=>Ver.3.0の順で行う</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As myEXT.CAbbrCollection) As psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        ' Holds the temporary Ver.3.1 result that feeds the second hop.
        Dim collectionV31 As psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        Dim collectionV30 As psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        '変換Ver.5.4=>Ver.3.1
        collectionV31 = psa.v4.DataConvertV54.UnityToUnity.V54toV31.Address.CAbbr.CreateCollection(sourceList)
        '変換Ver.3.1=>Ver.3.0
        collectionV30 = psa.v4.DataConvertV54.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(collectionV31)

        Return collectionV30
    End Function

    ''' <summary>コレクションを指定して変換する 移し変え用</summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <param name="destList">変換先オブジェクト</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>移動した次の配列インデックス</returns>
    ''' <remarks>変換はVer.5.4=>Ver.3.1=>Ver.3.0の順で行う</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As myEXT.CAbbrCollection, _
                                          ByRef destList As psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim collectionV31 As psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        Dim intReturn As Integer

        ' The first hop converts the whole source into a temporary Ver.3.1 collection. The second
        ' hop moves those items into the caller's destList starting at intStartIndex and returns
        ' the next index to use.
        collectionV31 = psa.v4.DataConvertV54.UnityToUnity.V54toV31.Address.CAbbr.CreateCollection(sourceList)
        intReturn = psa.v4.DataConvertV54.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(collectionV31, destList, intStartIndex)

        Return intReturn
    End Function


    ''' <summary>アイテムを変換する</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>変換はVer.5.4=>Ver.3.1=>Ver.3.0の順で行う</remarks>
    Public Shared Function ConvertItem(ByVal source As myEXT.CAbbr, ByRef dest As psa.v3.DataObjectV30.Device.Address.CAbbr) As psa.v3.DataObjectV30.Device.Address.CAbbr

        ' The first hop gets Nothing as destination, so only the Ver.3.1 to Ver.3.0 step writes
        ' into the caller's ByRef dest.
        Dim dataV31 As psa.v3.DataObjectV31.Device.Address.CAbbr

        '変換Ver.5.4=>Ver.3.1
        dataV31 = psa.v4.DataConvertV54.UnityToUnity.V54toV31.Address.CAbbr.ConvertItem(source, Nothing)
        '変換Ver.3.1=>Ver.3.0
        Return psa.v4.DataConvertV54.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(dataV31, dest)
    End Function

    ''' <summary>コレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As myEXT.CAbbrCollection) As psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim listV30 As New psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim itemV54 As myEXT.CAbbr

        ' Items are converted one at a time in source order, so the result has the same count and
        ' order as the source, and an empty source gives an empty collection.
        For Each itemV54 In sourceList
            ' Convert(itemV54) binds by argument type to the item overload below, not back to this
            ' collection overload.
            listV30.Add(Convert(itemV54))
        Next
        Return listV30
    End Function

    ''' <summary>アイテムの変換を行う</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    Public Shared Function Convert(ByVal source As myEXT.CAbbr) As psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim objV30 As Object
        Dim dataV30 As New psa.v3.DataObjectV30.Device.Address.CAbbr

        ' Defaults are applied before the transfer, so any member the transfer does not set keeps
        ' its default value.
        dataV30.SetDefault(True)
        ' objV30 refers to the same instance as dataV30, so changes the transfer makes to that
        ' instance are seen through dataV30.
        objV30 = dataV30
        CTransferByReflection.Transfer(source, objV30)
        ' Assigned after the transfer so that the value from Common.CCommon.GetEditFlag is the one
        ' that stays on the returned object.
        dataV30.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dataV30
    End Function
End Class
End Namespace
