' Helpers shared by the V30-to-V42 converters. One maps a V30 edit flag onto the V42 flag of the
' same name; the other reads a setting string as a Boolean, treating empty text as False.
Namespace V30toV42.Common
    Public Class CCommon

        '******************************************************************************************************
        '* Method Name : GetEditFlag
        '* Created     : 2014/10/14 共通：備考削除対応
        '* Comment     :V3 CCommon GetEditFlagのコメントを参照すること
        '******************************************************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed V30 flags maps to its same-named V42 flag. Any other value
            ' leaves the Select without a Return, so the function yields the V42 enum's default,
            ' numeric zero.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        '******************************************************************************************************
        '*文字列からBoolean変換
        '******************************************************************************************************
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both empty text and Nothing
            ' give False without reaching the conversion.
            If strParam = "" Then
                Return False
            Else
                ' CType from String accepts "True" or "False" in any letter case, and numeric
                ' text, where zero is False and any other number True. For example, "1" gives
                ' True, "0" gives False, and "yes" throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
