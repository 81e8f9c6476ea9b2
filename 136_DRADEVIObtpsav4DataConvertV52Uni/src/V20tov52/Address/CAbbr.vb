' Converts V20 address abbreviation data to the V52 model in two steps. The V20toV23 and V23toV30
' converters first produce a V30 object or collection, and the V30tov52 converter then turns it
' into the result. Only that last converter sees the caller's destination or start index.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV52

Namespace V20tov52.Address
    ''' <summary>
    '''   Abbrクラスの変換を行います
    ''' </summary>
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
            Dim retVal As CAbbrCollection = Nothing

            ' Both inner stages build new collections; the V30 result is kept in a named variable
            ' only so it can be handed to the V52 stage.
            Dim dataObject30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            retVal = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Address.CAbbr.CreateCollection(dataObject30)

            Return retVal
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim retVal As Integer = 0

            Dim dataObject30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' retVal's initial 0 is always overwritten by the final stage's Integer, which is
            ' returned unchanged.
            retVal = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Address.CAbbr.MoveCollection(dataObject30, destList, intStartIndex)

            Return retVal
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DataObjectV52.Device.Address.CAbbr) As DataObjectV52.Device.Address.CAbbr

            ' dataObject20 refers to source itself; it is simply the starting point of the chain.
            Dim dataObject20 As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source

            ' The inner stages get Nothing as their destination; dest, which is ByRef, goes only
            ' to the V30tov52 call.
            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(dataObject20, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
