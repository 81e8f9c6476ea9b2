' Converts V23 CAbbr data, both collections and single items, directly to V401 with no V30 step in
' between. Each call is forwarded to the V23toV401 CAbbr converter in the DataConvertV401
' namespace. CreateCollection returns a new V401 collection. MoveCollection works on the caller's
' existing destList from intStartIndex and returns that converter's count, and ConvertItem maps a
' single entry.
Namespace V23toV401.Address
  Public Class CAbbr

    ''' <summary>
    ''' 指定されたCAbbrCollectionオブジェクトをもとに、新しいCAbbrCollectionオブジェクトを作成する。
    ''' </summary>
    ''' <param name="sourceList">移送元CAbbrCollectionオブジェクト</param>
    ''' <returns>作成されたCAbbrCollectionオブジェクト</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection) As V4.DataObjectV401.Device.Address.CAbbrCollection
      Dim lv_Coll As V4.DataObjectV401.Device.Address.CAbbrCollection
      lv_Coll = V4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.CreateCollection(sourceList)
      Return lv_Coll
    End Function

    ''' <summary>
    ''' 移送元にあるオブジェクトを移送先で置換する（移送先オブジェクトがない場合は追加する）
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"> [OUT]移送先オブジェクト</param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>移送されたアイテム数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As V4.DataObjectV401.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) _
                                                        As Integer
      ' The returned count is the forwarded method's own result; this wrapper adds no check of its
      ' own on intStartIndex or on empty lists.
      Dim intRet As Integer = V4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
      Return intRet
    End Function

    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.Address.CAbbr, _
                                                  ByRef dest As V4.DataObjectV401.Device.Address.CAbbr) _
                                                         As V4.DataObjectV401.Device.Address.CAbbr
      Dim lvobj As V4.DataObjectV401.Device.Address.CAbbr

      ' The forwarded ConvertItem's result is returned unchanged, and dest is given to it as
      ' received.
      lvobj = V4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.ConvertItem(source, dest)
      Return lvobj

    End Function

  End Class
End Namespace
