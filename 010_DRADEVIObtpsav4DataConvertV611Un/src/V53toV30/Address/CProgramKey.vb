' Converts V53 program key entries, as a collection or singly, to V30 through V31: each overload
' runs the V53toV31 converter first and returns what the V31toV30 converter makes of that
' intermediate.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
Public Class CProgramKey
#Region "Convert"
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) _
                            As DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destV31 As DataObjectV31.Device.Address.CProgramKeyCollection = New DataObjectV31.Device.Address.CProgramKeyCollection
        destV31 = UnityToUnity.V53toV31.Address.CProgramKey.Convert(sourceList)
        Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(destV31)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) _
                            As DataObjectV30.Device.Address.CProgramKey

        Dim destV31 As DataObjectV31.Device.Address.CProgramKey = Nothing
        ' The single-entry overload uses the same two hops as the collection overload above.
        destV31 = UnityToUnity.V53toV31.Address.CProgramKey.Convert(source)
        Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(destV31)
    End Function
#End Region
End Class
End Namespace
