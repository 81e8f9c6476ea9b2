Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address

Namespace V30toV20.Address
    ''' <summary>
    ''' Converts V30 abbreviations down to V20 in two hops, V30 to V23 and then V23 to V20, reusing
    ''' the existing single-step converters. Data that V23 cannot hold is lost before the second
    ''' hop, even if V20 could store it.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Create abbreviation collection from source list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>Abbreviation collection.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The V23 collection is only an intermediate step and is dropped once the second hop
            ' returns.
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(objCollection)

        End Function

        ''' <summary>
        ''' Move source list to address list
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="destList">Destination list</param>
        ''' <param name="intStartIndex">Index starts to move, default 1</param>
        ''' <returns>Amount of the moved objects</returns>
        ''' <remarks>
        ''' Values only move if valid from destList(intStartIndex) to destList.count
        ''' If values available before intStartIndex then will be overwritten.
        ''' If vallues not available before intStartIndex then will be created 
        ''' with default data.
        ''' Ex. 
        ''' Amount of values on sourceList is 3 from index 1 to 3
        ''' destList is new collection, intStartIndex is 1
        ''' so 3 different values will be created and the values on the destList
        ''' from index 1 to 3 will be overwritten
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
            , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
            , ByVal intStartIndex As Integer) As Integer

            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The whole source list is converted first, so intStartIndex only places items in
            ' destList during the second hop. It has no effect on which source items are read.
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(objCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert abbreviation information.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
            , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            ' Passing Nothing lets the first hop build a fresh V23 object, so the caller's dest is
            ' touched only by the V23 to V20 step.
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(objCollection, dest)

        End Function

    End Class
End Namespace
