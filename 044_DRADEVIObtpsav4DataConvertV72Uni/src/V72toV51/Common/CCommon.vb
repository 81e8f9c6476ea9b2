' Helpers for mapping V72 values to V51 values. GetEditFlag translates the edit-state enum one
' member at a time. ConvertFunctionLimitV72toV51forPrint reduces a print limit string to "Off",
' "All" or "BlackOnly", using the app option to choose between the last two.
Option Strict On

Namespace V72toV51.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            ' ret is never assigned. A V72 value that matches none of the seven cases therefore
            ' returns the enum's default, numeric zero.
            Dim ret As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps to the V51 member of the same name, not the same number, so differing
            ' numeric values between the two enums do not matter.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return ret
        End Function

        ''' <summary>
        ''' V7.2→V5.1 で不正確な値を変換します
        ''' </summary>
        ''' <param name="source">変換したい値</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換した値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV72toV51forPrint(ByVal source As String, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Only the exact string "Off" is kept as "Off". "Off".Equals(Nothing) is False, so a
            ' Nothing source falls through to the option check.
            If "Off".Equals(source) = True Then
                Return "Off"
            End If

            ' Any input that is not "Off" becomes "All" when the option is True. For example,
            ' "BlackOnly" with the option True gives "All".
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            End If

            ' Otherwise the result is "BlackOnly". For example, "All" with the option False gives
            ' "BlackOnly".
            Return "BlackOnly"

        End Function
    End Class
End Namespace
