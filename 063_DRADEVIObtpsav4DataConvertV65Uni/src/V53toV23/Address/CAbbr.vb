' Converts V53 abbreviation entries to V23 in two stages: this library's V53-to-V30 converter,
' then the v3 library's V30-to-V23 converter. CreateCollection returns a new V23 collection.
' MoveCollection fills the caller's destList from intStartIndex. ConvertItem passes the caller's
' dest to the final stage.
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V53toV23.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) _
                                            As v2.DataObjectV23.Device.Address.CAbbrCollection

        Dim colInstanceabbrAbbr As v3.DataObjectV30.Device.Address.CAbbrCollection

        colInstanceabbrAbbr = DataConvertV65.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(colInstanceabbrAbbr)

    End Function

    ''' <summary>
    ''' Even here the V30 step uses CreateCollection, so destList is touched only by the V30-to-V23
    ''' stage. The Integer that stage returns is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim colInstanceabbrAbbr As v3.DataObjectV30.Device.Address.CAbbrCollection

        colInstanceabbrAbbr = DataConvertV65.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(colInstanceabbrAbbr, destList, intStartIndex)

    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                                       ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr

        Dim oSourceV30 As v3.DataObjectV30.Device.Address.CAbbr
        ' Starts as Nothing. The value carried forward is the return of the V53-to-V30 call.
        Dim oDestV30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing

        oSourceV30 = DataConvertV65.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, oDestV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(oSourceV30, dest)

    End Function

End Class
End Namespace
