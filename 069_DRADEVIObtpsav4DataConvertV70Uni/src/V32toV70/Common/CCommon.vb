' Shared helpers for the V3.2-to-V7.0 converters. One maps the seven listed V3.2 edit flags to the
' V7.0 flags of the same name. The other turns a V3.2 string setting into a Boolean, and treats an
' empty or Nothing string as False.
Imports System
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V70Common = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V32toV70.Common

    ''' <summary>データ共通関数クラスです</summary>
    Public Class CCommon

#Region "enum"

        ''' <summary>
        ''' データの編集状況フラグを渡し対象のenumを返します
        ''' </summary>
        ''' <param name="objEditFlag">編集状況フラグ</param>
        ''' <returns>変換されたenum</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V32Common.CEnumDefine.EEditFlag) As V70Common.CEnumDefine.EEditFlag

            ' A value that matches none of the Case branches drops out of the Select, so the
            ' function returns the V7.0 enum's default value.
            Select Case objEditFlag
                Case V32Common.CEnumDefine.EEditFlag.Modified
                    Return V70Common.CEnumDefine.EEditFlag.Modified
                Case V32Common.CEnumDefine.EEditFlag.Appended
                    Return V70Common.CEnumDefine.EEditFlag.Appended
                Case V32Common.CEnumDefine.EEditFlag.Deleted
                    Return V70Common.CEnumDefine.EEditFlag.Deleted
                Case V32Common.CEnumDefine.EEditFlag.Registered
                    Return V70Common.CEnumDefine.EEditFlag.Registered
                Case V32Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V70Common.CEnumDefine.EEditFlag.NotRegistered
                Case V32Common.CEnumDefine.EEditFlag.OnError
                    Return V70Common.CEnumDefine.EEditFlag.OnError
                Case V32Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V70Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

#End Region

#Region "boolean"
        ''' <summary>
        ''' V3.2からV7.0へ移行時Boolean型変換
        ''' </summary>
        ''' <param name="strParam">現行の設定値</param>
        ''' <returns>移行後の設定値(Boolean)</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string equality treats Nothing as equal to "", so both a missing and an empty
            ' setting give False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True/False text in any letter case and numeric text, where zero
                ' gives False and any other number gives True. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

#End Region


    End Class

End Namespace
