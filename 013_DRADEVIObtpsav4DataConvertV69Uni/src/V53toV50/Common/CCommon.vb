' Provides shared helpers for the V53-to-V50 conversion. One maps edit-status enum values between
' the two versions, and the other turns a V53 print function-limit string into a V50 print limit
' using an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V53toV50.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As V50.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven V53 flags maps to the same-named V50 flag; a value not listed leaves
        ' the Select without a Return, so the enum's default (zero) value comes back.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return V50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                Return V50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                Return V50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                Return V50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                Return V50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                Return V50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    Public Shared Function ConvertFunctionLimitV53toV50forPrint(ByVal source As String, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        '選択なしの場合
        If "Off".Equals(source) Then
            Return "Off"
        End If
        ' Reached for any value other than the exact, case-sensitive "Off", Nothing included; e.g.
        ' "On" gives "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is
        ' False.
        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
            Return "All"
        End If
        Return "BlackOnly"
    End Function
End Class
End Namespace
