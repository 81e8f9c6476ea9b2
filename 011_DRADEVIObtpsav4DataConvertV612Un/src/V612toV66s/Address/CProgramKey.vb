' Converts V612 CProgramKey entries to V66s, one per source item and in order. Each uses
' SetDefault(True), then a reflection transfer, then a mapped edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV66s.Common

Namespace V612toV66s.Address
    Public Class CProgramKey

        Public Shared Function Convert(sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV66s.Device.Address.CProgramKeyCollection

            Dim result As New DataObjectV66s.Device.Address.CProgramKeyCollection

            For Each sourceItem As DataObjectV612.Device.Address.CProgramKey In sourceList

                result.Add(Convert(sourceItem))

            Next

            Return result

        End Function

        Public Shared Function Convert(source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV66s.Device.Address.CProgramKey

            Dim result As New DataObjectV66s.Device.Address.CProgramKey
            result.SetDefault(True)
            ' Defaults are set first, so properties the transfer does not fill keep them. EditFlag
            ' is overwritten afterwards with the mapped value.
            CTransferByReflection.Transfer(source, result)

            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return result

        End Function

    End Class
End Namespace
