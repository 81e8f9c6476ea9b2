' Converts version 2 address abbreviation entries and collections to version 4.0. It chains the
' 2.0 to 2.3, 2.3 to 3.0 and 3.0 to 4.0 converters, innermost first, and only the last step sees
' the caller's destination.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV40.Address
    ''' <summary>
    ''' [DataConvert.UniteToUnite.V20toV40.Address.CAbbr]
    ''' </summary>
    Public Class CAbbr


#Region "Constructor"
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection

            Return V30toV40.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The version 3.0 collection built here is what the final stage moves into destList,
            ' starting at intStartIndex. Its result is returned unchanged.
            Return V30toV40.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr


            ' Both inner steps get Nothing as their destination, and dest, which is ByRef, is
            ' passed only to the 4.0 step.
            Return V30toV40.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
#End Region
    End Class
End Namespace
