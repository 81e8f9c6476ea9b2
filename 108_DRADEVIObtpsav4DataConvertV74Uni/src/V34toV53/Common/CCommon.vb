' Shared helpers for the V34-to-V53 converters: one turns the string flags of V34 objects into
' Booleans, the other maps a V34 edit flag to the V53 member of the same name. Both keep no state,
' so they can be called in any order.
Namespace V34toV53.Common
    Public Class CCommon
        '----------------------------------------------------------------------------------------------------------------------
        '説明 : NULLチェックを行う
        '引数   :strParam ：チェック対象データ
        '戻り値 : 変換結果
        '----------------------------------------------------------------------------------------------------------------------
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            ' An empty string, or Nothing, which VB compares equal to an empty string, yields
            ' False; any other text goes through VB's implicit String-to-Boolean conversion, so
            ' "True" and "False" convert directly, numeric text gives True when nonzero, and other
            ' text throws InvalidCastException.
            Dim bolRet As Boolean

            If strParam = "" Then
                bolRet = False
            Else
                bolRet = strParam
            End If

            Return bolRet

        End Function

        '----------------------------------------------------------------------------------------------------------------------
        '説明 : 編集フラグを変換する
        '      : 新規パスワード未対応
        '引数   :objEditFlag : 編集フラグ
        '戻り値 : 変換後の編集フラグ
        '----------------------------------------------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each V34 member is mapped by name; a value matching no case leaves the function
            ' without a Return, so it yields the V53 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
