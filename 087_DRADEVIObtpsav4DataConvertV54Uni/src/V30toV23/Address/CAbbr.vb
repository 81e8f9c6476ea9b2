' Forwards V30-to-V23 conversion of abbreviation entries, singly or as collections, to the
' V30toV23 address converter in DataConvertV30, returning its result unchanged and adding no state
' or checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV23.Address
	Public Class CAbbr
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection _
        ) As DataObjectV23.Device.Address.CAbbrCollection
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' intStartIndex and the meaning of the Integer result belong to the delegate; destList is
        ''' ByRef, so a collection assigned there reaches the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
