' Converts abbreviation entries and their collections from V23 to V401 by way of a V30
' intermediate. Each method calls the V23toV30 converter first, then the V30toV401 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401.Address

Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
        Dim _V30 As DataObjectV30.Device.Address.CAbbrCollection
        Dim _V34 As DataObjectV401.Device.Address.CAbbrCollection

        _V30 = DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        _V34 = DataConvertV345.UnityToUnity.V30toV401.Address.CAbbr.CreateCollection(_V30)

        Return (_V34)

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intCount As Integer
        Dim _V30 As DataObjectV30.Device.Address.CAbbrCollection

        ' The source is converted in full into a new V30 collection; moving into the caller's
        ' destList at intStartIndex happens only in the V30toV401 step, whose count is returned.
        _V30 = DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        intCount = DataConvertV345.UnityToUnity.V30toV401.Address.CAbbr.MoveCollection(_V30, destList, intStartIndex)

        Return (intCount)
    End Function


    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr
        Dim _V30 As DataObjectV30.Device.Address.CAbbr
        Dim _V34 As DataObjectV401.Device.Address.CAbbr

        ' The first step gets Nothing, so the caller's dest is touched only by the V30toV401
        ' conversion.
        _V30 = DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
        _V34 = DataConvertV345.UnityToUnity.V30toV401.Address.CAbbr.ConvertItem(_V30, dest)

        Return (_V34)
    End Function

End Class
End Namespace
