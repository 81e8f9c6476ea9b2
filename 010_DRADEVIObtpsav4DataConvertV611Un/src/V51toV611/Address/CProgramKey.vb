' Converts V51 program-key entries, singly or as a collection, into V611 ones. Each starts from
' SetDefault(True) defaults, takes its values through CTransferByReflection and has its EditFlag
' mapped by CCommon.GetEditFlag. Collections are converted in full, in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.Common

Namespace V51toV611.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection
            Dim target As New DataObjectV611.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV51.Device.Address.CProgramKey In sourceList
                target.Add(Convert(source))
            Next
            Return target
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
            Dim dest As New DataObjectV611.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Set after the transfer so that the mapped flag overrides any value the transfer
            ' copied.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
