' Shared helpers that translate V72 values into their V71 equivalents: an edit-flag enum mapping,
' and a print function-limit string mapping driven by the app option.
Imports DRADEVIO.bt.psa.v2

Namespace V72toV71.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            ' Nothing for an enum is its zero value, so any V72 flag not matched below returns the
            ' V71 enum's zero value instead of failing.
            Dim iEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return iEditFlag
        End Function
        Public Shared Function ConvertFunctionLimitV72toV71forPrint(ByVal source As String, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' The comparison is exact and case-sensitive, and Nothing does not match, so only
            ' "Off" stays "Off". For example, "On" becomes "All" when
            ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False.
            If "Off".Equals(source) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If

        End Function

    End Class
End Namespace
