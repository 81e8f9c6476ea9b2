' Shared helpers for the V30-to-V53 converters. GetEditFlag maps a V30 edit flag to the V53 flag
' of the same name, and ChengeBoolean turns the V30 text switches into Boolean values.
Namespace V30toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven V30 values are mapped one to one. Any other value matches no Case, so the function
        ''' ends without a Return and yields the default value of the V53 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                'View
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Boolean文字列を論理値に変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and empty
            ' text return False here and never reach CBool.
            If (strParam = "") Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and numeric text (zero gives
            ' False, any other number gives True); any other text throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
