' Holds the small shared helpers that the V30-to-V51 converters use to translate single fields.
' One maps the V30 edit-state enum onto the V51 one; the other turns the string flags of V30
' settings into Booleans. CAuthSetting calls ChengeBoolean for its on/off fields, so the rules
' here on empty and malformed text decide how those conversions behave.
Namespace V30tov51.Common

    Public Class CCommon

        ''' <summary>
        ''' V30型をV51型の編集フラグへ変換する
        ''' </summary>
        ''' <param name="objEditFlag">V30型の編集フラグ</param>
        ''' <returns>V51型の編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) _
                                             As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Maps each V30 value by name, one case per value; for example, Deleted becomes the
            ' V51 Deleted. A value outside these seven cases falls out of the Select, and the
            ' function then returns the V51 enum's default value.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="strParam">変換対象</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean


            ' In VB a Nothing string compares equal to "", so both Nothing and an empty string
            ' yield False without reaching the conversion.
            If strParam = "" Then
                Return False
            End If


            ' CType follows VB string-to-Boolean rules. "True" or "False" in any case convert
            ' directly, and a numeric string gives False for zero and True otherwise (so "1" gives
            ' True). Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

    End Class

End Namespace
