' Holds shared helpers used across the V67-to-V521 converters. GetEditFlag maps the edit-state
' enum member by member. ConvertFunctionLimitV67toV521forPrint turns a V67 print-limit string into
' a V521 value, chosen by an application option.
Namespace V67toV521.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV521.Device.Common.CEnumDefine.EEditFlag


            ' The mapping matches members by name rather than casting, so the two enums may use
            ' different numeric values. A value with no Case falls out of the Select, and the
            ' function then returns the default (zero) value of the V521 enum.
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


        End Function

        Public Shared Function ConvertFunctionLimitV67toV521forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' The comparison is case-sensitive, and a source of Nothing makes Equals return False.
            ' For example, "Off" gives "Off", while "On" gives "All" when
            ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False.
            If "Off".Equals(source) = True Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
