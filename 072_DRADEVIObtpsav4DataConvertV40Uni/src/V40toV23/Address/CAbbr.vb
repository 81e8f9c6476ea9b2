' Converts V40 abbreviated-address entries to the V23 model in two stages, V40 to V30 and then V30
' to V23, with no field mapping of its own.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30

Namespace V40toV23.Address
    Public Class CAbbr
#Region "Abbreviated"

        Public Shared Function CreateCollection _
            (ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) _
            As v2.DataObjectV23.Device.Address.CAbbrCollection

            Return V30toV23.Address.CAbbr.CreateCollection _
                (V40toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole V40 list becomes a new V30 collection first. Only the V30-to-V23
        ''' MoveCollection gets destList and intStartIndex, and its Integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection _
            (ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) _
            As Integer
            Return V30toV23.Address.CAbbr.MoveCollection _
                (V40toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The V30 stage gets Nothing as its target; dest is forwarded only to the final stage.
        ''' </summary>
        Public Shared Function ConvertItem _
            (ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) _
            As v2.DataObjectV23.Device.Address.CAbbr
            Return V30toV23.Address.CAbbr.ConvertItem _
                 (V40toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
#End Region
    End Class
End Namespace
