Namespace V72toV55.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag by name. A V72 value not listed here matches no Case and returns the
        ''' V55 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Dim displayEditFlag As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ADD
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ADD
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NONE
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NONE
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.REMOVE
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.REMOVE
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.KEEP
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.KEEP
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ADD_FAIL
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ADD_FAIL
                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.UPDATE_FAIL
                    displayEditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.UPDATE_FAIL
            End Select

            Return displayEditFlag
        End Function

        ''' <summary>
        ''' Only the exact string "Off" (case-sensitive) stays off. Any other value, including
        ''' Nothing, becomes enabled. With BulkFunctionConvertTrueIsColor = True, "BlackOnly"
        ''' becomes "All". With it False, "All" becomes "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV72toV55forPrint(source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim out As String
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
