' Holds shared mapping helpers for the V72-to-V66 conversion: an enum translation for edit flags,
' and a rule that turns a V72 print function-limit string into a V66 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V72toV66.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each of the seven V72 edit flags to the V66 member of the same name. A value
        ''' outside these cases matches no branch, and the function then returns the V66 enum's
        ''' default value, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        Public Shared Function ConvertFunctionLimitV72toV66forPrint(ByVal source As String, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As String
            ' Only the exact string "Off" stays "Off". Any other value, including Nothing
            ' (String.Equals returns False for it), is replaced according to the option below, so
            ' the source's own level is not carried over.
            If "Off".Equals(source) Then
                ConvertFunctionLimitV72toV66forPrint = "Off"
                Exit Function
            End If

            ' oAppOption must be non-null here. Example: source "BlackOnly" with
            ' BulkFunctionConvertTrueIsColor True gives "All"; with the option False, any
            ' non-"Off" source gives "BlackOnly".
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                ConvertFunctionLimitV72toV66forPrint = "All"
                Exit Function
            Else
                ConvertFunctionLimitV72toV66forPrint = "BlackOnly"
                Exit Function
            End If
        End Function

    End Class

End Namespace
