' Converts V74 address abbreviation data to the V23 format by going through V30. Each method first
' calls the V74-to-V30 converter and hands its result to the matching V30-to-V23 converter. No
' field mapping lives here, so the V23 output depends entirely on those two stages, and nothing is
' kept between calls.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23.Address
Public Class CAbbr
    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert a collection from V74 to V23
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        ' A complete intermediate V30 collection is built first, and the V23 collection is then
        ' made from it.
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV74.UnityToUnity.V74toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert a collection from V74 to V23
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Only the V23 stage touches destList. The V30 collection is built fresh from sourceList,
        ' while intStartIndex and the returned count pass straight through.
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(DataConvertV74.UnityToUnity.V74toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert a item from V74 to V23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
        ' The V30 object is always new, because Nothing is passed as its dest. The caller's dest
        ' is handed only to the V23 stage.
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DataConvertV74.UnityToUnity.V74toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function
End Class
End Namespace
