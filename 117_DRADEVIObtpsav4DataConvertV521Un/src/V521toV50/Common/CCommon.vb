' Holds shared helpers for the V521 to V50 conversion: an edit-flag enum mapping and a rule for
' translating a print function-limit string.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V521toV50.Common
    ''' <summary>
    ''' Common functions for V521 to V50 conversion
    ''' </summary>
    Public Class CCommon
#Region "Public Method"

        ''' <summary>
        ''' Maps each of the seven V521 edit flags to the V50 flag of the same name. A value outside
        ''' those cases matches no branch and returns the V50 enum's default, zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Dim objResult As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objResult
        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" is kept. Any other value, including Nothing
        ''' or "off", becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
        ''' otherwise. For example, "On" with the option False gives "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV521toV50forPrint(ByVal source As String, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As String

            ' Equals is called on the literal rather than on source, so a Nothing source does not
            ' throw and falls through to the option check.
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If

        End Function

#End Region
    End Class
End Namespace
