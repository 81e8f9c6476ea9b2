' Shared helpers for the V31-to-V34 converters. One maps each v31 edit-flag value to the v34 value
' of the same name. The other turns the string flags of the v31 model into Booleans.
Imports v31_COMMON = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports v34_COMMON = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V31toV34.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v31_COMMON.EEditFlag) As v34_COMMON.EEditFlag

            ' A value not listed here leaves the Select without a Return, so the function yields
            ' the v34 enum's default (zero) value.
            Select Case objEditFlag
                Case v31_COMMON.EEditFlag.Modified
                    Return v34_COMMON.EEditFlag.Modified
                Case v31_COMMON.EEditFlag.Appended
                    Return v34_COMMON.EEditFlag.Appended
                Case v31_COMMON.EEditFlag.Deleted
                    Return v34_COMMON.EEditFlag.Deleted
                Case v31_COMMON.EEditFlag.Registered
                    Return v34_COMMON.EEditFlag.Registered
                Case v31_COMMON.EEditFlag.NotRegistered
                    Return v34_COMMON.EEditFlag.NotRegistered
                Case v31_COMMON.EEditFlag.OnError
                    Return v34_COMMON.EEditFlag.OnError
                Case v31_COMMON.EEditFlag.OnErrorDuplicate
                    Return v34_COMMON.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing compares equal to "" under VB's = operator, so both give False. Other text
            ' goes to CBool, which accepts True or False in any letter case and numeric text
            ' (nonzero is True), and throws InvalidCastException on anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
