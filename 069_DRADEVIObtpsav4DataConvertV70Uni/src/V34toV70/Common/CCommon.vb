' Shared helpers that the V34-to-V70 converters call while copying settings. One maps each V34
' edit-flag value to the V70 value of the same name. The other turns the V34 string form of a
' switch into a Boolean. Both are stateless, so any converter can call them in any order.
Namespace V34toV70.Common
    Public Class CCommon
        ''' <summary>
        ''' EditFlag変換処理
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ（V34版）</param>
        ''' <returns>編集フラグ（V70版）</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            Dim enmEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V34 member returns the V70 member of the same name; a V34 value not
            ' listed here falls through to the final Return.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only for a V34 value with no case above; enmEditFlag is never assigned, so
            ' the V70 enum's default (zero) value is returned.
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' 文字列→Boolean型の変換を行う
        ''' </summary>
        ''' <param name="strParam">変換する文字列</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnChengeBoolean As Boolean

            ' An empty string yields False without reaching CBool; so does Nothing, because in
            ' Visual Basic Nothing compares equal to "".
            If strParam = "" Then
                blnChengeBoolean = False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text, e.g. "0"
                ' gives False and "1" gives True; any other text throws InvalidCastException.
                blnChengeBoolean = CBool(strParam)
            End If

            Return blnChengeBoolean
        End Function

    End Class

End Namespace
