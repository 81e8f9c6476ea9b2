' Converts V51 CProgramKey entries to V612, one per source entry and in order. Each entry gets
' SetDefault(True), has its matching members copied through CTransferByReflection, and then has
' EditFlag overwritten with the value from Common.CCommon.GetEditFlag.
Imports DRADEVIO.BT.PSA.v4.DataObjectV612.Device
Namespace V51toV612.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV612.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV51.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey
            Dim dest As New DataObjectV612.Device.Address.CProgramKey

            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' Assigned after the transfer so that the mapped flag is the one that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
