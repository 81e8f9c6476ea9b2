Option Strict On
Option Explicit On
Option Compare Binary

Namespace V55toV23.Address

    ''' <summary>
    ''' Address abbreviations go from V5.5 to V2.3 through an intermediate V3.0 collection.
    ''' MoveCollection converts the whole source list first, so its start index and return value
    ''' refer only to destList and come from the V3.0 to V2.3 step.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Create Collection From V5.5 To V2.3
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

            '	Convert from V5.5 to V3.0
            Dim v31AbbrCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V55toV30.Address.CAbbr.CreateCollection(sourceList)

            '	Convert from V3.0 to V2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v31AbbrCollection)

        End Function

        ''' <summary>
        ''' Move Collection From V5.5 To V2.3
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection, _
                                     ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                     ByVal intStartIndex As Integer) As Integer

            '	Convert from V5.5 to V3.0
            Dim v31AbbrCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V55toV30.Address.CAbbr.CreateCollection(sourceList)

            '	Convert from V3.0 to V2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v31AbbrCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ConvertItem From V5.5 To V2.3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) _
                                           As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            '	Convert from V5.5 to V3.0
            Dim v31Abbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V55toV30.Address.CAbbr.ConvertItem(source, Nothing)

            ' dest is handed only to the second step. The V3.0 item is always created new, so
            ' nothing from dest reaches the first step.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v31Abbr, dest)
        End Function
    End Class
End Namespace
