' Builds 5.1 address abbreviation data from 3.0 input in two steps. Each member first converts to
' the 5.0 type with DataConvertV50, then passes that result to the V50tov51 converter of the same
' member name. The caller's dest and start index reach only the second step. Whenever the first
' step takes a destination, it gets Nothing, so the 5.0 value is an intermediate the caller never
' sees.
Namespace V30tov51.Address
    ''' <summary>
    ''' Goes from 3.0 to 5.1 through 5.0: DataConvertV50's V30toV50, then V50tov51.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection
            ' The 5.0 collection built from sourceList is used only as input to the 5.1
            ' CreateCollection call.
            Return V50tov51.Address.CAbbr.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole 3.0 list is first turned into a 5.0 collection by CreateCollection.
            ' destList and intStartIndex are then given only to the 5.1 MoveCollection call, whose
            ' Integer result is returned.
            Return V50tov51.Address.CAbbr.MoveCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr
            ' The first step receives Nothing as its dest, and only its return value goes on to
            ' the 5.1 step together with the caller's ByRef dest.
            Return V50tov51.Address.CAbbr.ConvertItem(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
