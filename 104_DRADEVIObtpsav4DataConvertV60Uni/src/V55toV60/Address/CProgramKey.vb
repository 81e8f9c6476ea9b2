' Converts V55 program key entries to V60 entries, one item at a time in source order. Each item
' is first set to its defaults, then filled by CTransferByReflection.Transfer, and finally given
' an edit flag mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V55toV60.Common
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V55toV60.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As V55.Device.Address.CProgramKeyCollection) As V60.Device.Address.CProgramKeyCollection
            Dim rtnVelue As New V60.Device.Address.CProgramKeyCollection

            Dim src As V55.Device.Address.CProgramKey
            For Each src In sourceList
                rtnVelue.Add(Convert(src))
            Next
            Return rtnVelue
        End Function

        Shared Function Convert(ByVal source As V55.Device.Address.CProgramKey) As V60.Device.Address.CProgramKey
            Dim objDest As Object
            Dim rtnValue As New V60.Device.Address.CProgramKey
            rtnValue.SetDefault(True)

            ' リフレクションを使用してフィールドをコピー
            objDest = rtnValue
            ' The edit flag is assigned after this transfer, so the value from CCommon.GetEditFlag
            ' is the one the V60 object keeps.
            CTransferByReflection.Transfer(source, objDest)

            ' 更新フラグの解釈
            rtnValue.EditFlag = V55toV60.Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnValue

        End Function

    End Class
End Namespace
