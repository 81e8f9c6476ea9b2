Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Namespace V74toV64.Common

    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the member of the same name in the older enum. A value not listed
        ''' leaves editFlag unassigned, so the enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            Dim editFlag As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.DELETE
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.PASSWORD_UPDATE
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.PASSWORD_UPDATE
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.FILE_ADD
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.FILE_ADD
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.FILE_DELETE
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.FILE_DELETE
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.FILE_UPDATE
                    editFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.FILE_UPDATE
            End Select
            Return editFlag
        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" stays "Off". Any other value, including
        ''' Nothing, becomes "All" when the tool's option converts true to colour, and "BlackOnly"
        ''' otherwise.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV74toV64forPrint(ByVal source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim strFunctionLimit As String

            If "Off".Equals(source) Then
                strFunctionLimit = "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    strFunctionLimit = "All"
                Else
                    strFunctionLimit = "BlackOnly"
                End If
            End If
            Return strFunctionLimit
        End Function

    End Class
End Namespace
