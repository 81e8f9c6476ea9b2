' Shared helpers that map V74 values to their V61 equivalents. One translates edit flags between
' the two enums by matching member names. The other converts a print function-limit string, with
' the result steered by an application option.
Namespace V74toV61.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            ' Each V74 flag maps to the V61 member of the same name, so the match is by member and
            ' not by numeric value.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ConvertFunctionLimitV74toV61forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim dest As String
            ' The comparison is exact and case sensitive. A Nothing source is not equal to "Off",
            ' so it falls to the else branch.
            If "Off".Equals(source) Then
                dest = "Off"
            Else
                ' Any value other than "Off", Nothing included, becomes "All" when this option is
                ' True and "BlackOnly" when it is False.
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    dest = "All"
                Else
                    dest = "BlackOnly"
                End If
            End If
            Return dest
        End Function


    End Class

End Namespace
