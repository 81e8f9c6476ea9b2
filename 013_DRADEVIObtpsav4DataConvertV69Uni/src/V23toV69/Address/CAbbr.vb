Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V23toV69.Address
    Public Class CAbbr

#Region " Create Collection "
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV69.Device.Address.CAbbrCollection
            ' The two stages are nested in one expression: the inner call yields the 3.0
            ' collection that the outer call converts.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
#End Region

#Region " Move Collection "
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
        ByRef destList As v4.DataObjectV69.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' destList and intStartIndex are used only by the second stage, after the whole source
            ' list has been converted.
            Dim v30List As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Address.CAbbr.MoveCollection(v30List, destList, intStartIndex)
        End Function
#End Region

#Region " ConvertItem "
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV69.Device.Address.CAbbr) As v4.DataObjectV69.Device.Address.CAbbr
            Dim v30Source As v3.DataObjectV30.Device.Address.CAbbr = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            ' The caller's ByRef dest skips the first stage, which gets Nothing, and is handed
            ' only to the 3.0-to-6.9 call.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Address.CAbbr.ConvertItem(v30Source, dest)
        End Function
#End Region

    End Class
End Namespace
