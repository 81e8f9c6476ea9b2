'Address.CAbbr->Device.Address.CAbbr
Namespace V32toV23.Address
''' <summary>
''' Unlike the UserAuth converters, address abbreviations stop at V2.3. Each function goes V3.2 to
''' V3.0 to V2.3, both steps come from DataConvertV42, and nothing here reaches V2.0.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Both stages build whole collections. The V3.0 collection lives only in a local and is
    ''' dropped once the V2.3 collection is returned.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection

        'V3.2->V3.0->V2.3
        Dim AbbrColV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV42.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(AbbrColV30)

    End Function

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        'V3.2->V3.0->V2.3
        Dim AbbrColV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV42.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)
        ' Only the second stage is a move. The source becomes a new V3.0 collection, then destList
        ' and intStartIndex go untouched to the V3.0-to-V2.3 MoveCollection, whose Integer result
        ' is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(AbbrColV30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

        'V3.2->V3.0->V2.3
        Dim abbrV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = v4.DataConvertV42.UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, Nothing)
        ' The first step gets Nothing as its destination, so the caller's ByRef dest is handed
        ' only to the V3.0-to-V2.3 step.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(abbrV30, dest)

    End Function

End Class
End Namespace
