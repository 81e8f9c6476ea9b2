' Converts V55 program keys to V66, singly or as a collection in source order, by applying
' SetDefault(True) to a new item and passing it with the source to CTransferByReflection.Transfer.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V55toV66.Common


Namespace V55toV66.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV66.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV55.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)

            Dim params As Object = dest
            CTransferByReflection.Transfer(source, params)

            ' Assigned after Transfer, so the mapped edit flag is the one that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
End Namespace
