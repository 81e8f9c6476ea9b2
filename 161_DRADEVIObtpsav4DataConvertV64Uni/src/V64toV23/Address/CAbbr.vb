' Converts abbreviated-dial address entries from V64 to V23 in two hops: first from V64 to V30
' with this library's converter, then from V30 to V23 with the V30 library's converter. Each
' method calls the V30-to-V23 method of the same name, so filtering and slot reuse follow that
' converter.
Imports DRADEVIO.BT.PSA.v4.DataObjectV64

Namespace V64toV23.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
        Dim V30Source As New v3.DataObjectV30.Device.Address.CAbbrCollection
        V30Source = DataConvertV64.UnityToUnity.V64toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V30Source)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim V30Source As New v3.DataObjectV30.Device.Address.CAbbrCollection
        ' Every source item is converted into a full intermediate V30 collection before the V30
        ' MoveCollection decides which items go into destList.
        V30Source = DataConvertV64.UnityToUnity.V64toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V30Source, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr

        Dim tmpSource As DataObjectV64.Device.Address.CAbbr = source
        Dim tmpDest As v3.DataObjectV30.Device.Address.CAbbr = Nothing

        Dim v30Tmp As New v3.DataObjectV30.Device.Address.CAbbr
        ' The V30 object created just above is replaced by this return value. tmpDest is Nothing,
        ' so the first hop makes its own object.
        v30Tmp = DataConvertV64.UnityToUnity.V64toV30.Address.CAbbr.ConvertItem(tmpSource, tmpDest)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30Tmp, dest)
    End Function
End Class
End Namespace
