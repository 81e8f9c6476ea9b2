' Converts V20 abbreviation entries and lists to the V64 address layout by chaining the V20 to
' V23, V23 to V30 and V30 to V64 converters. Each method builds its intermediate results with no
' destination object. Only the final stage sees the caller's object or list, and its result is
' what the caller gets back.
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV64.Address
Public Class CAbbr

    '2014/03/08
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV64.Device.Address.CAbbrCollection
        Dim v30List As v3.DataObjectV30.Device.Address.CAbbrCollection
        v30List = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

        Return DataConvertV64.UnityToUnity.V30toV64.Address.CAbbr.CreateCollection(v30List)

    End Function

    '2014/03/08
    Public Shared Function MoveCollection( _
                             ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                             ByRef destList As v4.DataObjectV64.Device.Address.CAbbrCollection, _
                             ByVal intStartIndex As Integer) As Integer

        Dim v30List As v3.DataObjectV30.Device.Address.CAbbrCollection
        ' MoveCollection creates the whole V30 list first, exactly as CreateCollection does. It
        ' then lets the V30 to V64 stage place the list into destList from intStartIndex and
        ' returns that stage's Integer.
        v30List = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

        Return DataConvertV64.UnityToUnity.V30toV64.Address.CAbbr.MoveCollection( _
                    v30List, destList, intStartIndex)

    End Function


    Public Shared Function ConvertItem( _
         ByVal source As v2.DataObject.Device.Address.CAbbr, _
        ByRef dest As v4.DataObjectV64.Device.Address.CAbbr) As v4.DataObjectV64.Device.Address.CAbbr

        Dim v30Set As v3.DataObjectV30.Device.Address.CAbbr
        ' Both earlier stages get Nothing as their destination; dest is handed on only to the last
        ' step.
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV64.Address.CAbbr.ConvertItem( _
                v30Set, dest)

    End Function
End Class
End Namespace
