' Converts V66 program-key entries to V401, singly or as a collection in source order, by applying
' V401 defaults and then copying values through CTransferByReflection. The EditFlag is assigned
' after the transfer, from the V66 flag mapped by CCommon.GetEditFlag, so it overrides anything
' the transfer set.
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV66
Imports [NEW] = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV401.Common

Namespace V66toV401.Address

    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As OLD.Device.Address.CProgramKeyCollection) As [NEW].Device.Address.CProgramKeyCollection
            Dim dest As New [NEW].Device.Address.CProgramKeyCollection

            For Each source As OLD.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As OLD.Device.Address.CProgramKey) As [NEW].Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New [NEW].Device.Address.CProgramKey

            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class


End Namespace
