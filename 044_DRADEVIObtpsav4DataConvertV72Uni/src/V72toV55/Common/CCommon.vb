' Shared helpers for the V72 to V55 conversion. One maps edit-state flags between the two enums,
' and the other turns a V72 print function limit string into the V55 value chosen by an
' application option.
Namespace V72toV55.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Dim displayEditFlag As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag

            ' Each listed V72 flag maps to the V55 member of the same name. A value not listed
            ' falls through and returns the uninitialised displayEditFlag, which holds the V55
            ' enum's default value.
            Select Case objEditFlag
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return displayEditFlag
        End Function

        Public Shared Function ConvertFunctionLimitV72toV55forPrint(source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim out As String
            ' Only the exact, case-sensitive string "Off" stays "Off". Any other input, including
            ' Nothing, counts as enabled and becomes "All" when BulkFunctionConvertTrueIsColor is
            ' set, or "BlackOnly" when it is not; for example, "On" with the option off gives
            ' "BlackOnly".
            If "Off".Equals(source) Then
                out = "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    out = "All"
                Else
                    out = "BlackOnly"
                End If
            End If

            Return out
        End Function
    End Class
End Namespace
