' Converts abbreviated-address entries from v422 to v30 along two separate routes.
' CreateCollection, MoveCollection and ConvertItem go through the v31 model by chaining the
' v422-to-v31 and v31-to-v30 converters. Both Convert overloads instead build v30 objects
' directly: each is reset to its defaults, receives values from the source through
' CTransferByReflection, and then gets its edit flag rebuilt with CCommon.GetEditFlag. The list
' form of Convert calls the item form once per entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V422toV30.Address
Public Class CAbbr

    ''' <summary>
    ''' 短縮宛先リストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元Abbrリスト(v422)</param>
    ''' <returns>変換先Abbrリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV422.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim newInfoV31 As v3.DataObjectV31.Device.Address.CAbbrCollection
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CAbbr.CreateCollection(sourceList)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(newInfoV31)
    End Function
    ''' <summary>
    ''' 短縮宛先リストを変換して変換先リストに設定する
    ''' </summary>
    ''' <param name="sourceList">変換元短縮宛先リスト(v422)</param>
    ''' <param name="destList">変換先短縮宛先リスト</param>
    ''' <param name="intStartIndex">リスト設定開始位置(0スタート)</param>
    ''' <returns>次順位リスト設定開始位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV422.Device.Address.CAbbrCollection, _
                                          ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim newInfoV31 As v3.DataObjectV31.Device.Address.CAbbrCollection
        ' The whole source list becomes a new v31 collection before the v31-to-v30 MoveCollection
        ' writes into destList from intStartIndex and returns the next start index.
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CAbbr.CreateCollection(sourceList)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(newInfoV31, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' 短縮宛先を変換する
    ''' </summary>
    ''' <param name="source">変換元短縮宛先(v422)</param>
    ''' <param name="dest">変換先短縮宛先(v30)</param>
    ''' <returns>V30短縮宛先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV422.Device.Address.CAbbr, _
                                       ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        ' Seeded with Nothing so the first step supplies its own v31 object; the caller's dest is
        ' used only by the second step.
        Dim newInfoV31 As v3.DataObjectV31.Device.Address.CAbbr = Nothing
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CAbbr.ConvertItem(source, newInfoV31)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(newInfoV31, dest)
    End Function
    ''' <summary>
    ''' V30 短縮宛先リストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元短縮宛先リスト(v422)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV422.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim rntAbbrList As New v3.DataObjectV30.Device.Address.CAbbrCollection

        ' 短縮宛先リスト
        For Each v As v4.DataObjectV422.Device.Address.CAbbr In sourceList
            ' v is typed as a single v422 CAbbr, so this call resolves to the item overload below.
            ' An empty source gives an empty collection, and a Nothing source makes For Each throw
            ' a NullReferenceException.
            rntAbbrList.Add(Convert(v))
        Next
        Return rntAbbrList
    End Function

    ''' <summary>
    ''' V30 短縮宛先を変換する
    ''' </summary>
    ''' <param name="source">変換元短縮宛先(v422)</param>
    ''' <returns>変換先短縮宛先</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV422.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
        ' Order matters here: defaults first, then the transfer, then EditFlag, so each later step
        ' overrides whatever the earlier steps set.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, dest)
        ' EditFlag is assigned after the transfer, so the value kept is the one GetEditFlag
        ' rebuilds from the v422 flag. A missing v422 flag becomes the new-entry flag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
