' Upgrades address abbreviation entries from V2.0 to V5.3 by chaining the V2.0-to-V2.3,
' V2.3-to-V3.0 and V3.0-to-V5.3 converters. The first two stages always get Nothing as their
' destination. Only the last stage receives the caller's destination list, item or start index.
Imports Dv20 = DRADEVIO.bt.psa.v2.DataObject
Imports Dv30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Dv53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports CV20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports CV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports CV30toV53 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV53

Namespace V20toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V5.3 collection from the whole V2.0 list; no existing destination is involved.
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As Dv20.Device.Address.CAbbrCollection) As Dv53.Device.Address.CAbbrCollection

        Dim dv30rAbbr As Dv30.Device.Address.CAbbrCollection
        dv30rAbbr = CV23toV30.Address.CAbbr.CreateCollection(CV20toV23.Address.CAbbr.CreateCollection(sourceList))
        Return CV30toV53.Address.CAbbr.CreateCollection(dv30rAbbr)

    End Function

    ''' <summary>
    ''' 指定件数分コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As Dv20.Device.Address.CAbbrCollection, _
                                                    ByRef destList As Dv53.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        Dim dv30rAbbr As Dv30.Device.Address.CAbbrCollection
        ' The full source list is converted up to V3.0 first; intStartIndex and destList matter
        ' only to the final stage, which also supplies the Integer result.
        dv30rAbbr = CV23toV30.Address.CAbbr.CreateCollection(CV20toV23.Address.CAbbr.CreateCollection(sourceList))
        Return CV30toV53.Address.CAbbr.MoveCollection(dv30rAbbr, destList, intStartIndex)

    End Function

    Public Overloads Shared Function ConvertItem(ByVal source As Dv20.Device.Address.CAbbr, _
                                                 ByRef dest As Dv53.Device.Address.CAbbr) As Dv53.Device.Address.CAbbr

        Dim dv30Abbr As Dv30.Device.Address.CAbbr
        ' The V2.3 result is used only as input to the next stage and is not kept, so only the
        ' V3.0 object reaches the last stage.
        dv30Abbr = CV23toV30.Address.CAbbr.ConvertItem(CV20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
        Return CV30toV53.Address.CAbbr.ConvertItem(dv30Abbr, dest)

    End Function

End Class
End Namespace
