' Converts V612 program-key entries to V34 ones. Each target is defaulted with SetDefault, filled
' by CTransferByReflection.Transfer, and then given the EditFlag mapped by CCommon.GetEditFlag.
' The list overload converts every entry in order, with no filtering.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV34.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V612toV34.Address

    Public Class CProgramKey


        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey
            Dim destObj As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey
            ' Defaults come first, so any property the transfer leaves unset keeps its V34
            ' default.
            dest.SetDefault(True)

            destObj = dest
            CTransferByReflection.Transfer(source, destObj)

            ' Set after the transfer, so the mapped V34 value overrides anything the transfer
            ' wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
