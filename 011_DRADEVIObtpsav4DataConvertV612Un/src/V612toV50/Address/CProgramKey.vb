' Converts V612 program key entries into V50 entries, either singly or as a whole collection in
' order. Each result is reset with SetDefault(True) and filled by CTransferByReflection from the
' source's matching members. It is then given the edit flag mapped by CCommon.GetEditFlag, which
' is set last so that it is the value that remains.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV50.Common

Namespace V612toV50.Address
    Public Class CProgramKey

#Region " Methods "

        ' ----------------------------------------------------------------------
        ' 機能　　　　　：V612のCProgramKeyCollection型からV50のCProgramKeyCollection型へ変換する
        ' ----------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection
            Dim strDest As New DataObjectV50.Device.Address.CProgramKeyCollection
            For Each item As DataObjectV612.Device.Address.CProgramKey In sourceList
                strDest.Add(Convert(item))
            Next item
            Return strDest
        End Function

        ' ----------------------------------------------------------------------
        ' 機能　　　　　：V612のCProgramKey型からV50のCProgramKey型へ変換する
        ' ----------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
            dest.SetDefault(True)

            objDest = dest
            ' Transfer receives the destination as Object, which is why the object passes through
            ' objDest before the copy.
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class
End Namespace
