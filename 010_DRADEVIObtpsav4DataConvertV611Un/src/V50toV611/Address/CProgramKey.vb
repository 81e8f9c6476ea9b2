' Converts V50 program key entries to V611, singly or as a whole collection in source order. It
' resets a new V611 item to defaults and copies members across with CTransferByReflection, then
' maps the edit flag last so the mapped value is the one kept.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Common

Namespace V50toV611.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV611.Device.Address.CProgramKeyCollection()
        For Each source As DataObjectV50.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DataObjectV611.Device.Address.CProgramKey()
        dest.SetDefault(True)
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
