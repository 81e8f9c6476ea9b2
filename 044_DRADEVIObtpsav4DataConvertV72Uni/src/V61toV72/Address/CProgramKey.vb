' Converts V61 program-key entries and collections into new V72 objects, keeping source order.
' Each entry starts from SetDefault(True) and receives the V61 values through
' CTransferByReflection.Transfer. Its edit flag is then set from CCommon.GetEditFlag; this comes
' after the transfer, so the mapped flag is the one the entry keeps.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V61toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter

Namespace V61toV72.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection

            Dim retList As New DataObjectV72.Device.Address.CProgramKeyCollection

            For Each addr As DataObjectV61.Device.Address.CProgramKey In sourceList
                retList.Add(Convert(addr))
            Next

            Return retList

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey

            Dim retAddr As New DataObjectV72.Device.Address.CProgramKey
            retAddr.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(retAddr))

            'EditFlag
            retAddr.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return retAddr

        End Function

    End Class

End Namespace
