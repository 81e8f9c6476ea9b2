' Exposes the V23-to-V30 abbreviation converters under this assembly's namespace by forwarding
' every call, unchanged, to the matching class in the DataConvertV30 library. The V20toV31-style
' chains can then reach a V23toV30 step with the same class path. Arguments, destination
' references and return values pass straight through.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim retList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            retList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            Return retList

        End Function

        ''' <summary>
        ''' Forwards sourceList, the ByRef destList and intStartIndex as-is, and returns whatever
        ''' integer the V30 library's MoveCollection produces.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer


            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)


        End Function

        ''' <summary>
        ''' dest is ByRef and is handed on directly, so a replacement made by the V30 converter
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
