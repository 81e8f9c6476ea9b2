' Converts V613 address abbreviation data to the V20 model by running it through three existing
' converters in order: V613 to V30, V30 to V23, then V23 to V20. Each stage's output is the next
' stage's input, so the V20 result depends on all three, and no field is mapped here.
Option Explicit On
Option Strict On

Namespace V613toV20.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV613.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(V613toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV613.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Only the last stage moves into destList at intStartIndex, and the integer returned
            ' is whatever that move reports.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(V613toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            ' The two intermediate stages get Nothing as their destination, so only the caller's
            ' dest reaches the final stage.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(V613toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
