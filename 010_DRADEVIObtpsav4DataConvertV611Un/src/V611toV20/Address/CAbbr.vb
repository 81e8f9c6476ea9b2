Namespace V611toV20.Address

    ''' <summary>
    ''' Class that Convert v4 DataObject to v2 DataObject for AddressAbbr
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' List Constructor
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection) _
                                                As v2.DataObject.Device.Address.CAbbrCollection

            ' Three steps, innermost first: v61.1 to v30, then v30 to v23 through the converter in
            ' this v611 namespace, then v23 to the v2 base model.
            Dim tmpIndexCollection As v2.DataObjectV23.Device.Address.CAbbrCollection = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV611.UnityToUnity.V611toV30.Address.CAbbr.CreateCollection(sourceList))
            ' The v23 collection is local. Only the v23-to-v20 result is returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tmpIndexCollection)

        End Function

        ''' <summary>
        ''' Copy Item from the V4 Collection to the V2 Collection List
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="destList">Destination List</param>
        ''' <param name="intStartIndex">Start Index</param>
        ''' <returns>Number of copied items</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection _
                                              , ByRef destList As v2.DataObject.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            ' The same two inner steps as CreateCollection. The full source list is converted
            ' before intStartIndex is applied in the last step.
            Dim tmpIndexCollection As v2.DataObjectV23.Device.Address.CAbbrCollection = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV611.UnityToUnity.V611toV30.Address.CAbbr.CreateCollection(sourceList))
            ' The returned count comes from the v23-to-v20 MoveCollection.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tmpIndexCollection, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Convert the Index item
        ''' </summary>
        ''' <param name="source">Source V4 Data Object</param>
        ''' <param name="dest">Destination V2 Data Object</param>
        ''' <returns>Destination V2 Data Object</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr _
                                            , ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr

            ' Both inner steps get Nothing as destination, so the caller's dest is passed only to
            ' the v23-to-v20 step.
            Dim tmpIndex As v2.DataObjectV23.Device.Address.CAbbr = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v4.DataConvertV611.UnityToUnity.V611toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tmpIndex, dest)

        End Function

    End Class

End Namespace
