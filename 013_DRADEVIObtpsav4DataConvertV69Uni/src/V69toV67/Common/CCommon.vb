' Holds shared helpers for the V69 to V67 conversion: an edit-flag enum mapping, and a mapping of
' a print function-limit string that depends on the app options.
Namespace V69toV67.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) _
                                       As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            ' A source value that matches no Case leaves rtn unassigned, so the enum's zero value
            ' is returned.
            Dim rtn As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select
            Return rtn

        End Function

        ''' <summary>
        ''' The comparison is exact and case-sensitive, and a Nothing source does not equal "Off",
        ''' so it takes the option branch. Any other value becomes "All" or "BlackOnly" according to
        ''' BulkFunctionConvertTrueIsColor. For example, "BlackOnly" with the option set to True
        ''' returns "All".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV69toV67forPrint(source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
