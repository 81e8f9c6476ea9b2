' Shared helpers for the V32-to-V53 converters. One maps a V32 edit-flag value to the V53 enum
' member of the same name; the other turns setting strings into Booleans, treating an empty value
' as False.
Option Strict Off
Option Explicit On

Imports v4_DataObject = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV53.Common

    ''' <summary>
    ''' 共通処理クラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag列挙体取得(V32データ型からV53データ型へ)
        ''' </summary>
        ''' <param name="objEditFlag">編集区分</param>
        ''' <returns>編集区分</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3_DataObject.Device.Common.CEnumDefine.EEditFlag) As v4_DataObject.Device.Common.CEnumDefine.EEditFlag

            ' Each listed V32 member maps to the V53 member with the same name. A value that
            ' matches no case reaches End Function without a Return, so the function yields the
            ' V53 enum's zero value.
            Select Case objEditFlag
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3_DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4_DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


        ''' <summary>
        ''' bool型文字列true/falseの場合はtrue/falseで返す。
        ''' </summary>
        ''' <param name="strParam">変換する文字列</param>
        ''' <returns>変換結果(空文字の場合はFalse)</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Under VB string comparison Nothing equals "", so both a missing value and an empty
            ' value give False here and never reach CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and also numeric text, where "0"
            ' gives False and any other number gives True. Any other text throws
            ' InvalidCastException.
            Return CBool(strParam)

        End Function
    End Class

End Namespace
