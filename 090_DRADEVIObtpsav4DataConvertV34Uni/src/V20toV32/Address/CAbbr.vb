' Converts address-abbreviation data from the v2.0 object model to v3.2 by chaining three
' single-version steps: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v3.2. Each method runs its input
' through the first two steps to build a v3.0 intermediate. Only the last step sees the caller's
' v3.2 target or start index. The methods are shared and keep no state, so they can be called in
' any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.Address
    Public Class CAbbr

        ''' <summary>
        ''' ConvertCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            Return V30toV32.Address.CAbbr.CreateCollection( _
            V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' ConvertCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim abbrList As [DataObjectV30].Device.Address.CAbbrCollection
            abbrList = V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' The whole source list is converted before intStartIndex is used, and the integer
            ' returned is whatever the v3.0-to-v3.2 move reports.
            MoveCollection = V30toV32.Address.CAbbr.MoveCollection(abbrList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, _
                                         ByRef dest As DataObjectV32.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            ConvertItem = V30toV32.Address.CAbbr.ConvertItem( _
                V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function


    End Class
End Namespace
