' Handles abbreviated-address conversion from V23 to V30 by forwarding every call, with its
' arguments unchanged, to the class of the same name in
' DataConvertV30.UnityToUnity.V23toV30.Address. No work or state lives here; the results, counts
' and behaviour on empty input are all those of that class.
Namespace V23toV30.Address
Public Class CAbbr
    ''' <summary>创建新集合</summary>
    ''' <param name="sourceList">原集合</param>
    ''' <returns>目标集合（引用）</returns>
    ''' <remarks>Create V30 object, only import.</remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' sourceList is forwarded as it is, and the returned collection is whatever the delegate
        ' builds.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>移动原始集合数据到目标集合</summary>
    ''' <param name="sourceList">原始集合</param>
    ''' <param name="destList">目标集合</param>
    ''' <param name="intStartIndex">移动后开始的下标，基本都是0</param>
    ''' <returns>移动的次数，一般和原始集合的个数相同</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
        ' All three arguments pass straight through, and the move count comes back from the
        ' delegate unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>Convert函数体</summary>
    ''' <param name="source">原数据</param>
    ''' <param name="dest">目标数据，将被覆盖</param>
    ''' <returns>目标数据</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' source and the ByRef dest are forwarded together, and the returned item is the
        ' delegate's result.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
    End Function

End Class
End Namespace
