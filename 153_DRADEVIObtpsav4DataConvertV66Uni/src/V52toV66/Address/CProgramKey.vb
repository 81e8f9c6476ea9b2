' Converts V52 program-key entries to V66 by setting defaults, transferring parameters through
' CTransferByReflection and then replacing EditFlag with the value mapped by CCommon.GetEditFlag.
' The list overload does this for each entry in source order, with no filtering.
Option Strict On
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V52toV66.Common

Namespace V52toV66.Address
Public Class CProgramKey


    Public Shared Function Convert(ByVal sourceList As V52.Device.Address.CProgramKeyCollection) As V66.Device.Address.CProgramKeyCollection

        '戻り値
        Dim cReturnList As New V66.Device.Address.CProgramKeyCollection

        For Each CSource As V52.Device.Address.CProgramKey In sourceList
            cReturnList.Add(Convert(CSource))
        Next

        Return cReturnList

    End Function

    Public Shared Function Convert(ByVal source As V52.Device.Address.CProgramKey) As V66.Device.Address.CProgramKey
        Dim dest As New V66.Device.Address.CProgramKey

        ' Defaults go on before the transfer, so transferred values take precedence over them.
        dest.SetDefault(True)

        'パラメーター転送
        CTransferByReflection.Transfer(source, CType(dest, Object))

        'フラグの番号を入替
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
