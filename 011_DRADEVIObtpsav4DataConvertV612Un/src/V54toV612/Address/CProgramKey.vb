' Converts V54 program keys into V612 ones. Each key starts from V612 defaults, goes through
' CTransferByReflection.Transfer and gets an EditFlag mapped by CCommon.GetEditFlag. The
' collection overload does this for every entry in order.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V54toV612.Common

Namespace V54toV612.Address

Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
        Dim retValue As New DataObjectV612.Device.Address.CProgramKeyCollection
        Dim sourceItem As DataObjectV54.Device.Address.CProgramKey

        For Each sourceItem In sourceList
            retValue.Add(Convert(sourceItem))
        Next

        Return retValue

    End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey

            Dim retValue As New DataObjectV612.Device.Address.CProgramKey
            retValue.SetDefault(True)
            Dim objRetValue = CType(retValue, Object)
            CTransferByReflection.Transfer(source, objRetValue)
            ' Set after the transfer, so the mapped flag is the one the result carries.
            retValue.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return retValue
        End Function

    End Class
End Namespace
