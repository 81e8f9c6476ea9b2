' Turns V52 program key entries into V521 entries, singly or as a collection kept in source order.
' Each new entry is defaulted first and then filled by CTransferByReflection.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address

Namespace V52toV521.Address

    ''' <summary>
    ''' Converts program key entries from V52 to V521 by reflection transfer.
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV521.Device.Address.CProgramKeyCollection()
            For Each source As DataObjectV52.Device.Address.CProgramKey In sourceList

                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DataObjectV521.Device.Address.CProgramKey()
            dest.SetDefault(True)
            ' objDest refers to the same object as dest, so whatever Transfer sets on it is
            ' returned through dest.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' This is set after the transfer, so the mapped flag overrides any transferred value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
