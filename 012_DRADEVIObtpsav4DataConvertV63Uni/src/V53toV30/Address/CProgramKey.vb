' Converts program key entries, as whole collections or single entries, from V5.3 to V3.0. Each
' value passes through the V5.3-to-V3.1 converter and then the V3.1-to-V3.0 converter.
Imports V30Addr = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V31Addr = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V53Addr = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports Conv53to31 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV31.Address
Imports Conv31to30 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V31toV30.Address

Namespace V53toV30.Address
    '=============================================================================
    ' Class    : Address.CProgramKey
    ' Purpose  : Convert from ProgramKey V5_3 to ProgramKey V3_0 via V3_1
    '=============================================================================
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As V53Addr.CProgramKeyCollection) As V30Addr.CProgramKeyCollection
            Dim oTemp As New V31Addr.CProgramKeyCollection
            ' The collection created on the line above is replaced here by the one the V3.1
            ' converter returns. Only that returned collection reaches the V3.0 stage.
            oTemp = Conv53to31.CProgramKey.Convert(sourceList)
            Return Conv31to30.CProgramKey.Convert(oTemp)
        End Function

        Public Shared Function Convert(ByVal source As V53Addr.CProgramKey) As V30Addr.CProgramKey
            Dim oTemp As V31Addr.CProgramKey = Conv53to31.CProgramKey.Convert(source)
            Return Conv31to30.CProgramKey.Convert(oTemp)
        End Function
    End Class
End Namespace
