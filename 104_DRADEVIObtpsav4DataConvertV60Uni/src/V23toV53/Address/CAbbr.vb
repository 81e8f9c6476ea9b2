' Converts CAbbr entries and collections from v2.3 to v5.3 by chaining two converters. The v2.3 to
' v3.0 converter in v3.DataConvertV30 runs first, and its result goes to the v3.0 to v5.3
' converter in v4.DataConvertV60. The intermediate v3.0 object is not kept, and no state is held
' here.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V23toV53.Address
Public Class CAbbr

#Region "Publicユôp"

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The whole sourceList is first turned into a new v3.0 collection. That collection,
        ' destList and intStartIndex then go to the v5.3 MoveCollection, whose Integer result is
        ' returned.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        ' The first stage gets Nothing as its dest, and its returned v3.0 object feeds the second
        ' stage; only the caller's dest reaches the v5.3 converter.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

#End Region

End Class
End Namespace
