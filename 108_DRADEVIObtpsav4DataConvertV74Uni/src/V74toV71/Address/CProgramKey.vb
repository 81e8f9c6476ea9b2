' Converts V74 program-key entries to V71 ones, singly or as a collection, with the collection
' overload calling the single one for each entry in source order. Each entry starts from
' SetDefault(True), then CTransferByReflection.Transfer receives source and dest, and EditFlag is
' assigned last so the CCommon.GetEditFlag result replaces whatever Transfer left there.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV71.Common

Namespace V74toV71.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV71.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV71.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV71.Device.Address.CProgramKey
            Dim dest As New DataObjectV71.Device.Address.CProgramKey()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
