' Translates the V421 EEditFlag enum into the V41 EEditFlag by matching member names, not numeric
' values. For example, V421 Deleted yields V41 Deleted. A value outside the seven listed cases
' falls out of the Select without a Return, so the function yields the zero value of the V41 enum.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV41
Namespace V421toV41.Common
Public Class CCommon

    '------------------------------------------------------------------------------------
    '   AddressAccess‚Ì’l“à•”ƒf[ƒ^‚Ì”CˆÓƒƒ“ƒoEditFlag’l‚ðŽæ“¾
    '   Arguments   :   Œ»sEditFlag‚ÌŽæ“¾
    '   return      :   
    '   comment     :   None
    '------------------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' Each case names both enum members explicitly, so the mapping holds even if the two enums
        ' number their members differently.
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
