Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.Address
    ''' <summary>
    ''' V30-to-V23 front for abbreviated address entries. Every method forwards unchanged to the V30
    ''' conversion library.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Convert collection CAbbr from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List CAbbr's V30</param>
        ''' <returns>List CAbbr's V23</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            ' Builds a new V23 collection from the whole source list.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move collection CAbbr from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List CAbbr's V30</param>
        ''' <param name="destList">List CAbbr's V23</param>
        ''' <param name="intStartIndex">Start index</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so the library call may replace the caller's collection.
            ' intStartIndex and the returned Integer pass through without checks here.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert item CAbbr from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CAbbr type V30</param>
        ''' <param name="dest">Item CAbbr type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            ' dest is passed on as given, even when it is Nothing.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
