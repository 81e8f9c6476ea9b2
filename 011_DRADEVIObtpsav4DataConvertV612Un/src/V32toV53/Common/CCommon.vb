Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V32toV53.Common
    ''' <summary>
    ''' Common Convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Each listed v3.2 flag maps to the v5.3 member of the same name; any other value falls
        ''' through to Return Nothing, which for an enum result gives its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' True/False文字列をBooleanに変換する
        ''' </summary>
        ''' <param name="strParam">Booleanに変換する文字列</param>
        ''' <returns>Boolean(True/False）</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a Nothing string also compares equal to "", so both null and empty input
            ' return False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True"/"False" in any letter case and numeric text (non-zero is True);
            ' any other text throws InvalidCastException to the caller.
            Return CBool(strParam)

        End Function

    End Class

End Namespace
