' Converts v4.1 program-key address entries to v3.2.2 by forwarding to
' UnityToUnity.V41toV322.Address.CProgramKey. Both overloads, one for the collection and one for a
' single key, return the delegated result as is.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV322.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CProgramKey.Convert(sourceList)
    End Function
    ''' <summary>
    ''' The single-key overload passes the source straight through, so it adds no checks of its own.
    ''' </summary>
    Public Shared Function Convert(ByVal Source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Address.CProgramKey.Convert(Source)

    End Function
End Class
End Namespace
