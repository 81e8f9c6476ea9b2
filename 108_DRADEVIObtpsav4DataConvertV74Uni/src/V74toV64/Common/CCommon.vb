' Maps shared values from V74 to V64. GetEditFlag translates edit flags member by member.
' ConvertFunctionLimitV74toV64forPrint reduces a print function-limit string to one of three
' strings, depending on an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Namespace V74toV64.Common

    Public Class CCommon
        ''' <summary>
        ''' A V74 value not listed below falls through to editFlag, which is never assigned, so the
        ''' V64 enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            Dim editFlag As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return editFlag
        End Function

        ''' <summary>
        ''' Only the exact string "Off" is kept, since String.Equals is case-sensitive. Any other
        ''' value, including "OFF" or Nothing, counts as enabled. It becomes "All" when
        ''' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. oAppOption is read only
        ''' in that branch.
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
