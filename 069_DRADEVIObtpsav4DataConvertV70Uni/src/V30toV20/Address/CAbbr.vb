Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Address
    ''' <summary>
    ''' Address shortcuts go from v3.0 through a fresh v2.3 copy to v2.0. Only the final step sees
    ''' the caller's list or object.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' v3.0 Object List create to v2.0 Object List
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' v3.0 List convert and move destination List to v2.0 
        ''' recovers earlier Address setting.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Moving starts only after the whole v2.3 list exists, so if converting any item
            ' fails, destList is left as it was.
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' v3.0 Object convert to v2.0 Object
        ''' recovers earlier Address setting.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class

End Namespace
