' Shared helpers for the V72-to-V53 conversion. One maps the edit-state enum value by value, and
' the other turns a V72 print-limit string into a V53 one according to the bulk conversion option.
Namespace V72toV53.Common
    ''' <summary>
    ''' デバイス情報の変換(共通部分)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' EEditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each V72 member maps to the V53 member of the same name; a value not listed here
            ' leaves the Select without a Return, so the function yields the V53 enum's zero
            ' value.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ConvertFunctionLimitV72toV53forPrint(ByVal source As String,
                                                       ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' The comparison is exact and case-sensitive, so only "Off" stays "Off". Any other
            ' text, including Nothing or "off", becomes "All" when BulkFunctionConvertTrueIsColor
            ' is True and "BlackOnly" otherwise; for example, "On" with the option False gives
            ' "BlackOnly".
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End Function
    End Class
End Namespace
