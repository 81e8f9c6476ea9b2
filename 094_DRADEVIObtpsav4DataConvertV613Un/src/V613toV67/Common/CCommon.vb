' Shared helpers for the V613 to V67 converters. One maps the edit-flag enum member by member. The
' other turns a V613 function-limit string into a V67 print-limit string according to the app
' option's color setting.
Namespace V613toV67.Common

    ''' <summary>
    ''' Helpers shared by the V613 to V67 converters.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V613 edit flag to the V67 member of the same name. A value matching no case
        ''' returns the V67 enum's default zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag) _
                                       As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Dim rtn As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            ' Members are matched by name, not by numeric value. Reordering either enum is
            ' therefore harmless, but a new V613 member needs its own case here.
            Select Case objEditFlag
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return rtn

        End Function

        ''' <summary>
        ''' Maps any value other than exactly "Off" to "All" or "BlackOnly", so an "On" or
        ''' "BlackOnly" source and a Nothing source are all treated alike. For example, source "On"
        ''' with BulkFunctionConvertTrueIsColor False returns "BlackOnly", and with True returns
        ''' "All". oAppOption must not be Nothing unless the source is "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV613toV67forPrint(source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Calling Equals on the literal lets a Nothing source compare as unequal instead of
            ' throwing. The match is case sensitive, so "off" falls through to the color branch.
            If ("Off".Equals(source)) Then
                Return "Off"
            Else
                If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class

End Namespace
