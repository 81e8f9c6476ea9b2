Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports CEnumDefineV611td = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine

Namespace V611toV51.Common
    ''' <summary>
    ''' 共通データクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' EditFlagを取得する
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag</param>
        ''' <returns>CEnumDefine.EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefineV611td.EEditFlag) As CEnumDefine.EEditFlag
            ' Maps each V611 edit flag to the V51 member of the same name. A value outside these
            ' seven cases falls through, and the function returns the enum's default value (zero).
            Select Case objEditFlag
                Case CEnumDefineV611td.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case CEnumDefineV611td.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case CEnumDefineV611td.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case CEnumDefineV611td.EEditFlag.Modify
                    Return CEnumDefine.EEditFlag.Modify
                Case CEnumDefineV611td.EEditFlag.Reset
                    Return CEnumDefine.EEditFlag.Reset
                Case CEnumDefineV611td.EEditFlag.Renew
                    Return CEnumDefine.EEditFlag.Renew
                Case CEnumDefineV611td.EEditFlag.Attachment
                    Return CEnumDefine.EEditFlag.Attachment
            End Select
        End Function

        ''' <summary>
        ''' 特殊関数と共有ホルダー使用制限の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">コンバータコンフィグ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV611toV51forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' "Off".Equals is an exact, case-sensitive match. A Nothing source is not "Off" and
            ' goes on to the checks below, which need oAppOption to be non-null.
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If
            Return "BlackOnly"
        End Function
    End Class

End Namespace
