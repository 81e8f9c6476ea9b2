' Converts V32 CAbbr data to the V20 shape by chaining three stages: V32toV30, then V30toV23, then
' the library's V23toV20. Each stage's output feeds the next.
Namespace V32toV20.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As bt.psa.v2.DataObject.Device.Address.CAbbrCollection

        CreateCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
            v30toV23.Address.CAbbr.CreateCollection( _
            v32toV30.Address.CAbbr.CreateCollection(sourceList)))

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                          ByRef destList As bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' The first two stages build intermediate collections. Only the last stage receives
        ' destList and intStartIndex, and its Integer result is returned.
        MoveCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
            v30toV23.Address.CAbbr.CreateCollection( _
            v32toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

    End Function

    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                                       ByRef dest As bt.psa.v2.DataObject.Device.Address.CAbbr) _
                                       As bt.psa.v2.DataObject.Device.Address.CAbbr

        ' The inner stages get Nothing as dest, so only the outermost V23toV20 stage writes into
        ' the caller's dest.
        ConvertItem = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                        v30toV23.Address.CAbbr.ConvertItem( _
                        v32toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

    End Function

End Class
End Namespace
