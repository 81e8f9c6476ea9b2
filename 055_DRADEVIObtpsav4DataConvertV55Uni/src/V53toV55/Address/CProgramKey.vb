' Converts V53 program-key entries to V55, one per source entry in order. Each entry starts from
' SetDefault(True), takes matching properties through CTransferByReflection.Transfer, and then
' gets its edit flag from CCommon.GetEditFlag.
Namespace V53toV55.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV55.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV55.Device.Address.CProgramKeyCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV55.Device.Address.CProgramKey
            Dim dest As New DataObjectV55.Device.Address.CProgramKey
            dest.SetDefault(True)
            Dim itemDest As Object = dest
            CTransferByReflection.Transfer(source, itemDest)
            ' Assigned after the transfer, so the mapped flag replaces any value copied by
            ' reflection.
            dest.EditFlag = DataConvertV55.UnityToUnity.V53toV55.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
