' Converts address-book abbreviation entries from the V67 data model to the V20 model by chaining
' three existing converters: V67 to V30, V30 to V23, then V23 to V20. Each method feeds one
' stage's output into the next stage. Only the last stage sees the caller's destination. The
' earlier stages work on intermediate objects local to each call, so nothing is shared between
' calls.
Namespace V67toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim sourcev30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim sourcev23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourcev30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(sourcev23)

        End Function

        ''' <summary>
        ''' The whole source collection is converted to V23 before destList is touched. The V23toV20
        ''' MoveCollection decides where items land relative to intStartIndex and what integer comes
        ''' back.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim sourcev30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim sourcev23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourcev30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(sourcev23, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr


            ' Both intermediate stages get Nothing as their destination. The caller's dest, even
            ' when it is Nothing, goes unchanged to the last stage only.
            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v23, dest)
        End Function

    End Class
End Namespace
