' Converts address abbreviation collections and items from V20 to V401 by forwarding each call to
' the DataConvertV401 CAbbr converter imported as History. The whole conversion happens in one
' step, with no intermediate versions.
Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address

Imports History = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr

Namespace V20toV401.Address
    ''' <summary>
    ''' CAbbr
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Create collection (copy)
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CBaseObj2.CAbbrCollection) As CBaseObj4.CAbbrCollection
            ' Returns the collection History builds; sourceList is passed through as is.
            Return History.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' Create collection (move)
        ''' </summary>
        Public Shared Function MoveCollection( _
                        ByVal sourceList As CBaseObj2.CAbbrCollection, _
                        ByRef destList As CBaseObj4.CAbbrCollection, _
                        ByVal intStartIndex As Integer _
                    ) As Integer
            ' destList stays ByRef through the call, so a list History assigns reaches the caller;
            ' the Integer result is History's.
            Return History.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Convert item
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CBaseObj2.CAbbr, ByRef dest As CBaseObj4.CAbbr) As CBaseObj4.CAbbr
            ' dest is ByRef at both levels, so the caller sees any object History places in it as
            ' well as the returned one.
            Return History.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
