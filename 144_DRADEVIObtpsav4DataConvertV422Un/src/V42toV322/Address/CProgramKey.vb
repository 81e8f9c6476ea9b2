' Exposes V42-to-V322 conversion of program-key entries through two Convert overloads, chosen by
' whether a collection or a single entry is passed. Each returns the target member's result
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.Address

    Public Class CProgramKey

#Region "'Protected Methods CProgramKey"

        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV322.Device.Address.CProgramKeyCollection

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CProgramKey.Convert(sourceList)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV322.Device.Address.CProgramKey

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CProgramKey.Convert(source)

        End Function

#End Region

    End Class

End Namespace
