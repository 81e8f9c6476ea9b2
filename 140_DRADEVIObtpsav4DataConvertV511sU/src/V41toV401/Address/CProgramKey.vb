' Converts V41 program-key entries to V401, as a whole collection or a single key, through two
' Convert overloads that forward to DataConvertV41.UnityToUnity.V41toV401.Address.CProgramKey.
Namespace V41toV401.Address
Public Class CProgramKey

#Region "Public　Method"
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV401.Device.Address.CProgramKeyCollection

        Return DataConvertV41.UnityToUnity.V41toV401.Address.CProgramKey.Convert(sourceList)

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV401.Device.Address.CProgramKey

        Return DataConvertV41.UnityToUnity.V41toV401.Address.CProgramKey.Convert(source)
    End Function
#End Region
End Class
End Namespace
