' Holds shared helpers that the V31-to-V34 converters use for values whose representation changed:
' edit flags move between two enum types, and string flags become Booleans.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V31toV34.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each of the seven V31 edit flags to the V34 flag of the same name. A value outside
        ''' those cases reaches End Function without a Return, so it yields the V34 enum's default
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        '2013/12/24 ボタン設定を有効に変更 コンバータ作成 Start
        ''' <summary>
        ''' 文字列をBoolでキャストする
        ''' </summary>
        ''' <param name="strParam">キャストする文字列</param>
        ''' <returns>キャスト後の値</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            'Boolに変更
            If strParam = "" Then
                ' VB string equality treats Nothing as equal to an empty string, so both a missing
                ' value and an empty value give False instead of reaching the cast.
                Return False
            End If
            ' CType accepts True or False in any letter case, and numeric text, where "0" gives
            ' False and "1" gives True. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function

    End Class
    '2013/12/24 ボタン設定を有効に変更 コンバータ作成 End
End Namespace
