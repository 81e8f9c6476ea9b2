' Converts V612 program keys, singly or as a whole collection, into V66 ones: each new V66 object
' is reset with SetDefault(True), filled by the reflection-based transfer, and given the edit flag
' mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV66.Common
Namespace V612toV66.Address
    Public Class CProgramKey


        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection
            Dim destSet As New DataObjectV66.Device.Address.CProgramKeyCollection
            For Each item As DataObjectV612.Device.Address.CProgramKey In sourceList
                destSet.Add(Convert(item))
            Next
            Return destSet
        End Function


        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
