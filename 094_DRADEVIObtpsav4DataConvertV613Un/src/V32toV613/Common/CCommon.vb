' Shared helpers for the V32-to-V613 converters: one maps a V32 edit flag to the V613 edit flag of
' the same name, and the other turns a V32 string setting into a Boolean.
Namespace V32toV613.Common
    ''' <summary>
    ''' V32→V613アップグレード用共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim retFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' Each V32 flag maps to the V613 member of the same name. A value that matches no case
            ' falls through to retFlag, which is never assigned, so the V613 enum's zero value is
            ' returned.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return retFlag
        End Function

        ''' <summary>
        ''' Boolean型に変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim retval As Boolean = False
            ' Under VB string comparison a Nothing string also equals String.Empty, so both
            ' Nothing and "" give False without reaching CBool.
            If (strParam = String.Empty) Then
                retval = False
            Else
                ' CBool accepts "True" or "False" in any case, or a numeric string, where "0"
                ' gives False and "1" or "-5" give True; any other text throws
                ' InvalidCastException to the caller.
                retval = CBool(strParam)
            End If
            Return retval
        End Function

    End Class

End Namespace
