' Converts v2 address abbreviation data into V53 objects: new collections, moves into an existing
' collection, and single items. Each method passes its input through V20toV23, then V23toV30, then
' the V30toV53 CAbbr converter in DataConvertV611. Each step accepts only the previous step's
' output type, so the order is fixed. The class keeps no state.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.Address

    Public Class CAbbr

#Region "Collection"

        ''' <summary>
        ''' Create Collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <returns>The return list.</returns>
        Public Shared Overloads Function CreateCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection) _
         As DataObjectV53.Device.Address.CAbbrCollection
            ' A bridge V30 collection, built fresh from sourceList on each call.
            Dim V30CAbbrCollection As DataObjectV30.Device.Address.CAbbrCollection
            V30CAbbrCollection = _
             DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
              DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' The V53 collection comes wholly from the final converter.
            Return _
             DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(V30CAbbrCollection)
        End Function

        ''' <summary>
        ''' Move Collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <param name="destList">The dest list.</param>
        ''' <param name="intStartIndex">Index of the int start.</param>
        ''' <returns>Resultset.</returns>
        Public Shared Overloads Function MoveCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) _
         As Integer
            ' The intermediate collections are always newly created, so only the last step writes
            ' into destList.
            Dim V30CAbbrCollection As DataObjectV30.Device.Address.CAbbrCollection
            V30CAbbrCollection = _
             DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
              DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' destList and intStartIndex pass through unchanged, and the Integer from V30toV53
            ' MoveCollection is returned as is.
            Return _
             DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(V30CAbbrCollection, destList, intStartIndex)
        End Function

#End Region

#Region "Item"

        ''' <summary>
        ''' Convert Item.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Resultset object.</returns>
        Public Shared Overloads Function ConvertItem(ByVal source As DataObjectV2.Device.Address.CAbbr, _
                                                     ByRef dest As DataObjectV53.Device.Address.CAbbr) _
                                                     As DataObjectV53.Device.Address.CAbbr
            ' Both intermediate item steps get Nothing as destination.
            Dim V30CAbbr As DataObjectV30.Device.Address.CAbbr
            V30CAbbr = _
             DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                                 DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            ' Only this step sees the caller's ByRef dest, so a reassignment inside it can reach
            ' the caller's variable.
            Return DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(V30CAbbr, dest)
        End Function

#End Region

    End Class
End Namespace
