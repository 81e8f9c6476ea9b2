' Shared helpers for the V30-to-V53 converters. GetEditFlag translates an edit-state flag between
' the two enum versions. ChengeBoolean turns the V30 string flags into Booleans. Both are
' stateless and are called field by field by the other converters.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V30toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ取得：CPPとの互換性
        ''' CPPでの定義：0：ホスト、1：新規、2：更新、3：削除
        ''' VBでの定義：Nothing(0)：ホスト、1：新規、2：更新、3：削除、4：機器削除、5：更新なし、6：機器内削除
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so this holds the V53 enum's default zero value, which is what the
            ' Case Else branch returns.
            Dim enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any V30 value not matched above ends up here and becomes the V53 zero value,
                ' which the summary lists as the host state.
                Case Else
                    Return enmEditFlag
            End Select
        End Function

        ''' <summary>
        ''' 文字列からbooleanへ変換
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>boolean値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB's string equality treats Nothing as "", so both Nothing and an empty string give
            ' False.
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text as well:
                ' "1" gives True and "0" gives False. Other text such as "abc" throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
