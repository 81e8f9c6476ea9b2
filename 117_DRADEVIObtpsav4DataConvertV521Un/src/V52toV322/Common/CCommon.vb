' Provides a shared helper that returns the edit flag it is given, mapped case by case onto the
' same member of the V52 EEditFlag enumeration.
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV322.Common
Public Class CCommon

#Region "共通関数"
    '***************************************************************************************************
    '関数名　： GetEditFlag
    '関数説明： 編集フラグをチェックする。
    '
    '戻り値　： 編集フラグ
    '＜引数＞ objEditFlag：  編集フラグ
    '
    '履歴    ：  2012/09/26　新規作成
    '***************************************************************************************************
    Public Shared Function GetEditFlag(ByVal objEditFlag As V52.Device.Common.CEnumDefine.EEditFlag) As V52.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed members returns itself. A value outside these cases matches no
        ' Case, so the function ends without a Return and Visual Basic returns the enum's default,
        ' zero converted to EEditFlag.
        Select Case objEditFlag
            Case V52.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V52.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V52.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V52.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V52.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V52.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V52.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V52.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V52.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
#End Region

End Class
End Namespace
