' Shared helpers for the V34-to-V521 converters: one maps edit-state enum values between the two
' versions, and the other turns the text flags stored in V34 objects into Booleans.
Namespace V34toV521.Common
    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''      共通クラス
    ''' </summary>
    ''' <remarks>共通</remarks>
    ''' -------------------------------------------------------------------------
    Public Class CCommon


        ''' -------------------------------------------------------------------------
        ''' <summary>
        ''' EditFlag 変換
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            ' Any V34 value matched by none of the seven cases leaves getFlag at its default, the
            ' V521 enum value equal to zero, and that value is returned.
            Dim getFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' Members are paired by name (Modified to Modified, Appended to Appended and so on),
            ' so the result does not depend on the numeric values of either enum.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    getFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return getFlag
        End Function

        ''------------------------------------------------------------------------------------
        '' <summary>
        ''文字列を真偽(Boolean)に変換
        '' </summary>
        '' <param name="strParam"></param>
        '' <remarks>
        '' </remarks>
        ''------------------------------------------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both an empty flag
            ' and a missing flag give False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case as well as numeric text, so
                ' "1" gives True and "0" gives False; any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
