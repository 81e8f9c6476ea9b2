' Converts V3.4 address abbreviations to the V31 format in two steps, V34toV40 then V40toV31, for
' lists and single items. CreateCollection and MoveCollection go through the V34toV40
' CreateCollection, which drops Box, WebDav and group-abbreviation entries. Both Convert overloads
' go through the V34toV40 Convert, which keeps every entry.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV34 = DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V34toV31.Address
    ''' <summary>
    ''' V3.4 data reaches V31 through V4.0: this part's V34toV40 step, then the V40toV31 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Only source entries that survive the V34toV40 CreateCollection filter are offered to the
        ''' V40toV31 move, and the returned count comes from that step.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The first step gets Nothing, so it builds a fresh V40 item, and no send-mode filter
        ''' applies to a single item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV31.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this keeps entries of every send mode and copies them by
        ''' reflection in the V34toV40 step.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.Convert(sourceList))
        End Function

        Public Shared Overloads Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.Convert(source))
        End Function
    End Class
End Namespace
