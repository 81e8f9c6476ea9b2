' Holds two stateless helpers used during V55-to-V54 conversion: one maps edit-flag enum values
' between the two versions, and the other turns a V55 print function-limit string into the value
' V54 expects.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V55toV54.Common
''' <summary>
''' Unity用設定データオブジェクト
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>
    ''' 機能設定
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>機能設定の状態</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven V55 edit flags maps to the V54 member of the same name. A value
        ' outside these cases falls out of the Select, and the function then returns the enum's
        ' default, zero.
        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' 機能制限の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>[プリント] に関する機能制限の変換</remarks>
    Public Shared Function ConvertFunctionLimitV55toV54forPrint(ByVal source As String, _
                                                    ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As String

        ' Only the exact, case-sensitive string "Off" is kept as "Off", and a Nothing source goes
        ' to the other branches. Any other value becomes "All" when BulkFunctionConvertTrueIsColor
        ' is set and "BlackOnly" otherwise.
        If "Off".Equals(source) Then
            Return "Off"
        ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If

    End Function


End Class
End Namespace
