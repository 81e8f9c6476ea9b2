' Converts V61 program keys into V612 ones, singly or as a whole collection in source order,
' keeping every entry. Each key starts from SetDefault(True), has its values moved across by
' CTransferByReflection, and then gets its edit flag from CCommon.GetEditFlag.
Imports V612Police = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V61Police = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V61toV612.Common

Namespace V61toV612.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As V61Police.CProgramKeyCollection) As V612Police.CProgramKeyCollection
            Dim list As New V612Police.CProgramKeyCollection
            For Each item As V61Police.CProgramKey In sourceList
                list.Add(Convert(item))
            Next
            Return list
        End Function

        Public Shared Function Convert(ByVal source As V61Police.CProgramKey) As V612Police.CProgramKey
            Dim target As Object
            Dim dest As New V612Police.CProgramKey
            dest.SetDefault(True)

            target = dest
            CTransferByReflection.Transfer(source, target)

            ' Set after the transfer, so the mapped flag replaces whatever the transfer left in
            ' EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
