' Converts program-key entries from V51 to V66 objects, singly or as a whole collection in source
' order. Each entry gets V66 defaults from SetDefault(True) and then the properties copied by
' CTransferByReflection. Last comes the edit flag mapped by GetEditFlag, which overrides whatever
' the transfer wrote.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Common.CCommon
Namespace V51toV66.Address
    Public Class CProgramKey
#Region "Convert V51 to V66"
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV66.Device.Address.CProgramKeyCollection
            For Each item As DataObjectV51.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function
        Public Overloads Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region
    End Class
End Namespace
