' Stateless helpers for the V30toV65 converters. One maps each V30 edit-flag value to the V65
' value of the same name; the other turns V30 string flags into Booleans.
Option Strict On
Namespace V30toV65.Common

    ''' <summary>
    ''' DataObjectV30の「ロケール間連携用設定情報」クラスをDataObjectV65の「ロケール間連携用設定情報」クラスに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' ロケール間連携-データタグ変換機能 / ロケール間連携-設定値/挙動変更
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V30 members maps to its V65 namesake. A value outside these cases
            ' matches no Case and falls out of the Select, so the function returns the V65 enum's
            ' default value, 0.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select
        End Function

        ''' <summary>
        ''' 文字列を真偽値に変換する
        ''' </summary>
        ''' <param name="strParam">判定する文字列</param>
        ''' <returns>判定する文字列(※""の場合False)</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so both Nothing and an empty string
            ' give False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True", "False" and numeric strings ("0" gives False, "1" gives True).
            ' Any other text throws InvalidCastException, which ends the caller's conversion.
            Return CBool(strParam)
        End Function

    End Class


End Namespace
