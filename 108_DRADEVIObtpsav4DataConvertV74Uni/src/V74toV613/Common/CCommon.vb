' Shared helpers for the V74 to V613 conversion. One maps edit-state flags between the two enum
' types by name. The other turns a V74 print restriction string into a V613 print restriction
' chosen by an application option. Neither keeps state or changes its input.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV613.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim rtnEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            ' Each V74 flag returns the same-named V613 flag; any value not listed falls through
            ' to rtnEditFlag, which is never assigned and so holds the enum's zero value.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return rtnEditFlag
        End Function

        Public Shared Function ConvertFunctionLimitV74toV613forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            ConvertFunctionLimitV74toV613forPrint = Nothing
            ' Only an exact "Off" stays "Off"; any other value, including Nothing, becomes a
            ' permitted print level. For example, "On" with BulkFunctionConvertTrueIsColor True
            ' gives "All", and with it False gives "BlackOnly".
            If ("Off").Equals(source) Then
                ConvertFunctionLimitV74toV613forPrint = "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    ConvertFunctionLimitV74toV613forPrint = "All"
                Else
                    ConvertFunctionLimitV74toV613forPrint = "BlackOnly"
                End If
            End If

        End Function

    End Class
End Namespace
