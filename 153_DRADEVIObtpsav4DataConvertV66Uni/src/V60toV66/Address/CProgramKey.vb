' Converts V60 program-key entries to V66, singly or as a collection that keeps one entry per
' source entry, in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V60toV66.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection) As Device.Address.CProgramKeyCollection
            Dim destList As Device.Address.CProgramKeyCollection = New Device.Address.CProgramKeyCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Starts from a V66 object defaulted by SetDefault(True) and copies through
        ''' CTransferByReflection.Transfer. It then sets EditFlag from GetEditFlag, so the mapped
        ''' value overrides whatever the transfer left.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey) As Device.Address.CProgramKey
            Dim dest As Device.Address.CProgramKey = New Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
