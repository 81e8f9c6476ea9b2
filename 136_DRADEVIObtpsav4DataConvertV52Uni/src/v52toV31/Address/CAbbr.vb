' Converts 5.2 abbreviation entries to 3.1, as a whole collection or one entry at a time, through
' a 5.0 intermediate.
Namespace v52toV31.Address
    ''' <summary>
    ''' Abbreviations go from 5.2 to 3.1 through 5.0: v52toV50, then DataConvertV50's V50toV31.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' The 5.0 step drops entries whose send mode is None before the 3.1 step sees them, so
            ' the 3.1 collection can be shorter than the source.
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr.CreateCollection(v52toV50.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' The single-item path skips that send-mode check and converts the entry whatever its
            ' send mode; dest goes ByRef to the 3.1 step.
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr.ConvertItem(v52toV50.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
