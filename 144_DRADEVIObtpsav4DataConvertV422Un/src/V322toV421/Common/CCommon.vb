Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V322toV421.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Maps by member name, not numeric value. Any value not listed falls out of the Select
            ' and returns the V421 enum's default, zero.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NOCHANGE_PASSWORD
                    Return CEnumDefine.EEditFlag.NOCHANGE_PASSWORD
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return CEnumDefine.EEditFlag.NONE
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.UPDATE_PASSWORD
                    Return CEnumDefine.EEditFlag.UPDATE_PASSWORD
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return CEnumDefine.EEditFlag.DELETE
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.RETAIN
                    Return CEnumDefine.EEditFlag.RETAIN
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.MAX
                    Return CEnumDefine.EEditFlag.MAX
            End Select

        End Function


        '文字列をBoolean型へ変換する
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing also equals "" here, so both give False. Otherwise CBool applies: "True" or
            ' "1" gives True, "0" gives False, other text throws.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class

End Namespace
