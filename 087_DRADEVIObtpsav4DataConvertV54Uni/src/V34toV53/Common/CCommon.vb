Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Common
    Public Class CCommon

        '編集フラグの変換
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case (objEditFlag)
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.INSERT
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.INSERT
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.REPLACE
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REPLACE
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.REPLACEWITHDEFAULTS
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REPLACEWITHDEFAULTS
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DELETEALL
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETEALL
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.REPLACEALL
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REPLACEALL
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
            End Select
            Return Nothing
        End Function

        'Boolean型に変換する
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also equals "", so missing text gives False too.
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts "True", "False" and numeric text, where zero is False. Any other
                ' text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
