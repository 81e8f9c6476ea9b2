' Converts V50 program-key entries to V512s, one output per input and in order. Each new entry
' gets SetDefault(True), then CTransferByReflection.Transfer from the source, and finally an
' EditFlag mapped by CCommon.GetEditFlag. EditFlag is set last so that it is the value that
' remains.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common

Namespace V50toV512s.Address

Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV512s.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV512s.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV50.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV512s.Device.Address.CProgramKey
        Dim dest As New DataObjectV512s.Device.Address.CProgramKey

        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CType(dest, Object))
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class

End Namespace
