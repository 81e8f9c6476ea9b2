' Shared helpers for the V34-to-V53 converters: GetEditFlag maps each V34 edit flag onto the V53
' flag of the same name, and ChengeBoolean turns a V34 text flag into the Boolean that the V53 Is*
' properties take.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Common
    ''' <summary>
    ''' 説明：共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>EditFlag変換処理</summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' objRet is never assigned, so any V34 value outside the seven cases below returns the
            ' default value of the V53 enum.
            Dim objRet As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each case returns at once, so the assignment after End Select runs only when no case
            ' matched.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            GetEditFlag = objRet

        End Function

        '2011/11/28 TSとの意味を合わせるための処理
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string returns False before CBool runs, because CBool("") would throw. A
            ' Nothing string also compares equal to "" in VB, so it gives False too.
            If (strParam = "") Then
                Return False
            End If
            ' CBool accepts "True"/"False" in any letter case and numeric text, so "True" gives
            ' True and "0" gives False. Any other text throws InvalidCastException to the caller.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
