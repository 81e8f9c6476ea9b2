' Shared helpers that map V3.22 common values to their V5.3 form, used by the converters for edit
' flags and string-encoded switches.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports NewCEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V322toV53.Common

    ''' <summary>
    ''' Commonデータ変換クラス
    ''' </summary>
    ''' <remarks>Commonデータを変換する機能を提供する</remarks>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As NewCEnumDefine.EEditFlag

            ' Each V3.22 member maps to the V5.3 member of the same name. A value matching none of
            ' these cases falls through, and the function returns the enum's default value.
            Select Case objEditFlag
                Case EEditFlag.Modified
                    Return NewCEnumDefine.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return NewCEnumDefine.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return NewCEnumDefine.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return NewCEnumDefine.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return NewCEnumDefine.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return NewCEnumDefine.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return NewCEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Visual Basic treats Nothing as equal to an empty string, so both give False. Other
            ' text goes to CBool: "True" or "False" in any case and numeric strings convert ("0"
            ' gives False), and anything else throws InvalidCastException.
            If strParam = "" Then Return False
            Return CBool(strParam)

        End Function

    End Class

End Namespace
