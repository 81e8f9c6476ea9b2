' Converts address-book abbreviation entries from V511s to V23 in two steps, first to V30 and then
' to V23. Each method builds the V30 value with no destination and lets the V30-to-V23 converter
' handle the caller's destination list, object or start index.
Imports v23OBJ = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v4OBJ = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports v30CNV = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V511stoV23.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v4OBJ.Device.Address.CAbbrCollection) As v23OBJ.Device.Address.CAbbrCollection
            Return v30CNV.V30toV23.Address.CAbbr.CreateCollection(V511stoV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole source is converted into a new V30 collection before the move. The returned
        ''' integer comes from the V30-to-V23 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4OBJ.Device.Address.CAbbrCollection, ByRef destList As v23OBJ.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v30CNV.V30toV23.Address.CAbbr.MoveCollection(V511stoV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v4OBJ.Device.Address.CAbbr, ByRef dest As v23OBJ.Device.Address.CAbbr) As v23OBJ.Device.Address.CAbbr
            ' Nothing yields a fresh V30 item. dest is ByRef and is passed only to the V23 step.
            Return v30CNV.V30toV23.Address.CAbbr.ConvertItem(V511stoV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
