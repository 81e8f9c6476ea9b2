
' Address-book entries go from V3.1 to V4.0 by nesting each V31toV32 call inside the V32toV40
' CAbbr call, and the inner call always gets Nothing as its destination.
Namespace V31toV40.Address
    ''' <summary>
    ''' V3.1 data reaches V4.0 through V3.2: the v3 DataConvertV32 V31toV32 step, then this part's V32toV40 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v4.DataObjectV40.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole of sourceList becomes a V3.2 collection first. Then only its entries flagged
        ''' Appended, Modified or Registered overwrite the destination's Appended or Modified
        ''' entries from intStartIndex on, and the number written is returned.
        ''' </summary>
        Public Shared Function MoveCollection( ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' With dest Nothing, the V32toV40 stage creates the entry. Through the two ByRef
        ''' parameters, the caller's variable receives it too.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( ByVal source As v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As v4.DataObjectV40.Device.Address.CAbbr) As v4.DataObjectV40.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
