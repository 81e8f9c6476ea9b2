' Converts V4.0 address entries to V4.01 in two steps: the V4.0 data is first converted to V5.3,
' and that result is then converted down to V4.01. No state is kept between calls.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V40toV401.Address
    ''' <summary>V4.0 address entries to V4.01 through V5.3 (V40toV53, then V53toV401).</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As V40.Address.CAbbrCollection) As V401.Address.CAbbrCollection
            Return Hub.V53toV401.Address.CAbbr.CreateCollection(Hub.V40toV53.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>destList and intStartIndex reach only the last step.</summary>
        Public Shared Function MoveCollection(ByVal sourceList As V40.Address.CAbbrCollection, ByRef destList As V401.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source is first built into a new V5.3 collection; only then does the move
            ' into the existing V4.01 list happen.
            Return Hub.V53toV401.Address.CAbbr.MoveCollection(Hub.V40toV53.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V40.Address.CAbbr, ByRef dest As V401.Address.CAbbr) As V401.Address.CAbbr
            ' The first step writes into a newly created V5.3 object, so nothing is shared with
            ' the caller. The caller's dest is handed only to the second step.
            Return Hub.V53toV401.Address.CAbbr.ConvertItem(Hub.V40toV53.Address.CAbbr.ConvertItem(source, New V53.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
