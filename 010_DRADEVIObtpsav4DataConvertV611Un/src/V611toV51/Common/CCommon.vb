' Maps V611 values onto their V51 counterparts for use by the converters. GetEditFlag translates
' the edit-state enum member by member. ConvertFunctionLimitV611toV51forPrint turns a print limit
' string into the V51 string chosen by the application option.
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
            ' Each of the seven listed V611 members maps to the V51 member of the same name. Any
            ' other value matches no Case, so the function returns the default value of the V51
            ' enum, as Visual Basic does when a Function ends without Return.
            Select Case objEditFlag
                Case CEnumDefineV611td.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case CEnumDefineV611td.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case CEnumDefineV611td.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case CEnumDefineV611td.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case CEnumDefineV611td.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefineV611td.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case CEnumDefineV611td.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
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
            ' The comparison is case-sensitive, and a Nothing source is not equal to Off. For
            ' example, Off gives Off; any other value gives All when
            ' BulkFunctionConvertTrueIsColor is True and BlackOnly when it is False. oAppOption is
            ' read only when the source is not Off.
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If
            Return "BlackOnly"
        End Function
    End Class

End Namespace
