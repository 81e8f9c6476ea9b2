' Shared helpers for V74-to-V71 conversion. One maps edit-flag enum values member by member; the
' other maps a print function-limit string to the V71 wording selected by an application option.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV71

Namespace V74toV71.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            Dim Result As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            ' Each listed V74 flag maps to the V71 member of the same name. A value not listed
            ' falls through to Return Result, which was never assigned and so holds the enum's
            ' default value.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return Result
        End Function

        ''' <summary>
        ''' FuctionLimit For BulkExport
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV74toV71forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim destValue As String


            ' String.Equals is ordinal and case-sensitive, so only exactly "Off" stays "Off";
            ' "off", "On" and Nothing all take the other branches. Example: "On" with
            ' BulkFunctionConvertTrueIsColor True gives "All", and with it False gives
            ' "BlackOnly".
            If "Off".Equals(source) Then
                destValue = "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                destValue = "All"
            Else
                destValue = "BlackOnly"
            End If

            Return destValue
        End Function

    End Class

End Namespace
