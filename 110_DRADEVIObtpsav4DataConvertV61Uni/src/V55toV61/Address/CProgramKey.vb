' Converts V55 program-key entries into V61 ones, every item in order with no filtering. Each
' target is a new V61 CProgramKey set to defaults with SetDefault(True), filled by
' CTransferByReflection.Transfer, then given an EditFlag from CCommon.GetEditFlag. Because that
' flag is assigned after the transfer, it overrides whatever the transfer copied.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V55toV61.Common
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V55toV61.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As V55.Device.Address.CProgramKeyCollection) As V61.Device.Address.CProgramKeyCollection
            Dim rtnVelue As New V61.Device.Address.CProgramKeyCollection

            Dim src As V55.Device.Address.CProgramKey
            For Each src In sourceList
                rtnVelue.Add(Convert(src))
            Next
            Return rtnVelue
        End Function

        Shared Function Convert(ByVal source As V55.Device.Address.CProgramKey) As V61.Device.Address.CProgramKey
            Dim objDest As Object
            Dim rtnValue As New V61.Device.Address.CProgramKey
            rtnValue.SetDefault(True)

            ' リフレクションを使用してフィールドをコピー
            objDest = rtnValue
            CTransferByReflection.Transfer(source, objDest)

            ' 更新フラグの解釈
            rtnValue.EditFlag = V55toV61.Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnValue

        End Function

    End Class
End Namespace
