' Abbreviated address data moves from the v2 object model to v34 by chaining three converters: v2
' to v23, v23 to v30, then v30 to v34. Each method hands one stage's output to the next, and no
' state is kept here.
Namespace V20toV34.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.Address.CAbbrCollection) As psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            CreateCollection = V30toV34.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The first two stages build intermediate collections with CreateCollection. Only the
            ' v30 to v34 stage writes into destList from intStartIndex, and its Integer result is
            ' returned unchanged.
            MoveCollection = V30toV34.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As psa.v4.DataObjectV34.Device.Address.CAbbr) As psa.v4.DataObjectV34.Device.Address.CAbbr
            ' Nothing is passed as the destination to the first two stages. Only the last stage
            ' receives the caller's dest.
            ConvertItem = V30toV34.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
