' Converts program key entries, one at a time or as a whole collection, from V32 to V30 via V31.
' Each Convert overload calls the V32toV31 converter and passes its output to the V31toV30
' converter.
Imports KmCommonModule
Imports DRADEVIO.bt.psa.v3
Namespace V32toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
        Dim dest As New DataObjectV31.Device.Address.CProgramKeyCollection
        dest = V32toV31.Address.CProgramKey.Convert(sourceList)
        Convert = V31toV30.Address.CProgramKey.Convert(dest)
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
        Dim dest As DataObjectV31.Device.Address.CProgramKey
        dest = V32toV31.Address.CProgramKey.Convert(source)
        Convert = V31toV30.Address.CProgramKey.Convert(dest)
    End Function

End Class
End Namespace
