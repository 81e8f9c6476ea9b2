' Shared mapping helpers for V53-to-V521 conversion. One maps edit-state enum values one to one.
' The other turns a bulk-setting function limit string into the value printed for V521, steered by
' an application option.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V53toV521.Common
    Public Class CCommon
#Region "EditFlagだけの物"
        ''' <summary>
        ''' Each of the seven V53 edit states maps to the V521 member of the same name. A value
        ''' outside these cases matches no branch, so the function ends without a Return and yields
        ''' the default value of the V521 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Select Case (objEditFlag)
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
#End Region

#Region "文字列だけの物"

        ' ''' <summary>
        ' ''' v5.30>v5.21 一括設定の制限設定 印刷する値の変換
        ' ''' </summary>
        ' ''' <param name="source"></param>
        ' ''' <returns></returns>
        ' ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV53toV521forPrint(ByVal source As String, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As String
            ' String.Equals compares ordinally and case-sensitively: "Off" stays "Off", while
            ' "off", any other text or Nothing falls through to the option check. With
            ' BulkFunctionConvertTrueIsColor set, "On" becomes "All", and without it, "BlackOnly".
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
#End Region
    End Class
End Namespace
