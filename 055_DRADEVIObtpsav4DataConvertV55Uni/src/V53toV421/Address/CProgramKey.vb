' Converts V53 program key entries into V421 ones. Each entry is created, reset with
' SetDefault(True) and filled by CTransferByReflection.Transfer from the matching V53 object. It
' then gets an EditFlag from Common.CCommon.GetEditFlag. The collection overload does this for
' every entry in order, with no filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Namespace V53toV421.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV421.Device.Address.CProgramKeyCollection
            Dim destList = New DataObjectV421.Device.Address.CProgramKeyCollection()

            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV421.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV421.Device.Address.CProgramKey()
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
