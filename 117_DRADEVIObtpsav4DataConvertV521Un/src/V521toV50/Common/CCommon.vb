Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V521toV50.Common
    ''' <summary>
    ''' Common functions for V521 to V50 conversion
    ''' </summary>
    Public Class CCommon
#Region "Public Method"

        ''' <summary>
        ''' Maps each V521 edit flag to the V50 flag of the same name. A value not listed here
        ''' leaves objResult at the V50 enum's default (zero) instead of raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Dim objResult As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Edit
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Register
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Register
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Operation
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Operation
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Move
                    objResult = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Move
            End Select
            Return objResult
        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive text "Off" stays "Off". Any other value, including
        ''' Nothing or unknown text, becomes "All" when BulkFunctionConvertTrueIsColor is set, and
        ''' "BlackOnly" otherwise.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV521toV50forPrint(ByVal source As String, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As String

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
