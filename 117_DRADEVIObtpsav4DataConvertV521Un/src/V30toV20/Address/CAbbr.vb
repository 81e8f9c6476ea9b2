' Converts address abbreviation data from V30 to V20 in two steps. First, the V30toV23 CAbbr
' converter in DataConvertV521 produces V23 objects. Then the V23toV20 converter in DataConvertV23
' turns those into V20 objects. No state is kept between calls, and each method builds its own
' intermediate V23 value and drops it after the second step.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim v20Object As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim v23Object As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            v20Object = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v23Object)
            Return v20Object
        End Function

        ''' <summary>
        ''' The whole source collection is first converted into a new V23 collection, which is then
        ''' moved into destList starting at intStartIndex. The Integer returned is whatever the
        ''' V23toV20 move returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim ret As Integer

            ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), _
                                                        destList, intStartIndex)
            Return ret
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' The first step gets Nothing as its destination, so only the V23toV20 step works with
            ' the caller's dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
