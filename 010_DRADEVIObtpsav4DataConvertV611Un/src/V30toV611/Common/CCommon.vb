' Shared, stateless helpers for the V30-to-V611 converters, callable in any order. One maps a V30
' edit-state enum value to the V611 member of the same name. The other turns the V30 string flags
' into Booleans.
Namespace V30toV611.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集状態を2000用の情報に変換する
        ''' </summary>
        ''' <param name="objEditFlag">[in]編集状態</param>
        ''' <returns>変換後の編集状態</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag _
                                           ) As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            ' Each V30 value listed maps to the V611 member with the same name. A value not listed
            ' falls out of the Select, and the function then returns the default of the V611 enum,
            ' its zero value.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        ''' <summary>
        ''' String型の値からBoolean型の値に変換する
        ''' </summary>
        ''' <param name="strParam">[in]String型の値</param>
        ''' <returns>変換後のBoolean型の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing also compares equal to an empty string, so both Nothing and empty
            ' text give False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and it also accepts numeric
                ' text, so "1" gives True and "0" gives False. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
