' Shared helpers for the V72-to-V52 conversion. One maps edit flags between the two enums, and the
' other turns a V72 print function limit into a V52 print-limit string.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V72toV52.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim ret As CEnumDefine.EEditFlag

            ' Each of the seven listed V72 flags maps to the V52 member of the same name. Any
            ' other value falls through to the final Return of ret, which is never assigned and so
            ' holds the enum's zero value.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ret
        End Function

        ''' <summary>
        ''' Only "Off" (an ordinal, case-sensitive String.Equals) stays "Off". Anything else,
        ''' including Nothing, becomes "All" when BulkFunctionConvertTrueIsColor is set and
        ''' "BlackOnly" otherwise. For example, "On" with the option False gives "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV72toV52forPrint(source As String, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim ret As String
            If "Off".Equals(source) Then
                ret = "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor = True Then
                ret = "All"
            Else
                ret = "BlackOnly"
            End If
            Return ret
        End Function

    End Class
End Namespace
