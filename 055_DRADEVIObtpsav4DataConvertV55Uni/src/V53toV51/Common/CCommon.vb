' Shared helpers for the V53-to-V51 conversion. They map edit-state enum values between the two
' models and reduce a V53 print function-limit string to a V51 value based on an application
' option.
Imports DRADEVIO.bt.psa.v4
Namespace V53toV51.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each listed V53 edit flag to the V51 member with the same name, one case per
        ''' member.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Dim dest As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only when objEditFlag matches none of the cases; dest was never assigned, so
            ' the V51 enum's default zero value is returned.
            Return dest
        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" passes through unchanged. Any other input,
        ''' including Nothing, is decided by the option alone: "All" when
        ''' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". For example, "BlackOnly"
        ''' with the option on becomes "All".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV53toV51forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
