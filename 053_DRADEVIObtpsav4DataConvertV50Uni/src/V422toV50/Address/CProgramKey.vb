' Converts V422 program-key entries to V50, one output per input in source order. Each output is
' created with SetDefault(True), filled from the source by CTransferByReflection.Transfer, then
' given an EditFlag mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V422toV50.Common
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V422toV50.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As V422.Device.Address.CProgramKeyCollection) As V50.Device.Address.CProgramKeyCollection

        Dim destList As New V50.Device.Address.CProgramKeyCollection

        For Each source As V422.Device.Address.CProgramKey In sourceList

            destList.Add(Convert(source))

        Next

        Return destList

    End Function


    Public Shared Function Convert(ByVal source As V422.Device.Address.CProgramKey) As V50.Device.Address.CProgramKey

        Dim dest As New V50.Device.Address.CProgramKey
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))
        ' Set after the transfer so the mapped value replaces anything the transfer left in
        ' EditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
