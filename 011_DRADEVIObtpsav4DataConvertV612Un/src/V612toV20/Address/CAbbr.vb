' Converts abbreviated-address data from the V612 object model to V20 by chaining three existing
' converters: V612 to V30, V30 to V23, then V23 to V20. Each method builds the intermediate V30
' and V23 objects with no destination of their own, so only the last stage sees the caller's
' destination.
Namespace V612toV20.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
        Dim vDes23 As v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V612toV30.Address.CAbbr.CreateCollection(sourceList))
        Dim vRes As v2.DataObject.Device.Address.CAbbrCollection = V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(vDes23)
        Return vRes
    End Function

    ''' <summary>
    ''' MoveCollection returns whatever integer the V23toV20 MoveCollection returns, and destList
    ''' and intStartIndex go unchanged to that last stage only.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim vDes23 As v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V612toV30.Address.CAbbr.CreateCollection(sourceList))
        Dim vRes As Integer = V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(vDes23, destList, intStartIndex)
        Return vRes
    End Function
    
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
        Dim _x As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = V30toV23.Address.CAbbr.ConvertItem(V612toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(_x, dest)
    End Function
End Class
End Namespace
