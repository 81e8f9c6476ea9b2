' Converts abbreviation data from V23 to V421 in two stages. The V23toV30 CAbbr converter first
' turns the input into V30 objects, and the V30toV421 CAbbr converter then turns those into V421
' objects. Every method keeps that order because the second stage takes only V30 input, and no
' state is kept between calls.
Namespace V23toV421.Address
    ''' <summary>
    ''' Convert data for Abbreviations feature
    ''' </summary>
    ''' <remarks>Migration</remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Convert data for Abbreviations feature
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
            ' The inner call runs first and yields a complete V30 collection, which the outer call
            ' then converts into the V421 collection that is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Change data structure for Abbreviations feature
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to an intermediate V30 collection before any item
            ' is moved, so the second stage never sees V23 objects.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' destList and intStartIndex are handed on unchanged, and the returned Integer is the
            ' one produced by the V30-to-V421 mover.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Address.CAbbr.MoveCollection(v30Collection, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Change data structure for Abbreviations feature
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = source
            ' Starting the V30 target at Nothing means the first stage gets no existing V30
            ' object, so the object it returns is what feeds the second stage.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' The inner V23-to-V30 call is evaluated before the outer call runs, so the caller's
            ' dest is reached only after the V30 value exists. If the first stage fails, dest is
            ' left untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23TempSource, v30TempDest), dest)
        End Function

    End Class 'CAbbr
End Namespace
