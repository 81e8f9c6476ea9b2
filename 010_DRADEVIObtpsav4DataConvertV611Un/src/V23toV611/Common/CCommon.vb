' Helpers for moving V2.3 values to V6.11. One maps an edit flag between the two versions' enums
' by member name. The other turns a checkbox value, read from XML as a string, into a Boolean.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine,
    DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine,
    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Common


Namespace V23toV611.Common

    ''' <summary>
    ''' V23-V611 設定変換
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag 設定変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元V2.3 EditFlag</param>
        ''' <returns>変換先V6.11 EditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V2.3 flags maps to the V6.11 member of the same name. Any other
            ' value matches no case and leaves the Select without a Return. The function then
            ' returns the default of the V6.11 enum, which is value 0.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        ''' <summary>
        ''' チェックボックス情報値変換(XSで'文字列を渡された場合のみ)
        ''' </summary>
        ''' <param name="strParam">XMLから取得したチェックボックス情報('文字列で渡される)</param>
        ''' <returns>変換後のBoolean値(空文字が渡された場合はFalse)</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also equals "", so both Nothing and an empty string
            ' return False without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" and "False" in any case, as well as numeric strings, so "1"
            ' gives True and "0" gives False. Text such as "yes" raises InvalidCastException.
            Return CBool(strParam)

        End Function
    End Class
End Namespace
