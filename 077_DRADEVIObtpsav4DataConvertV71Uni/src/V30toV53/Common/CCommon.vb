' Holds shared helpers that the version converters call while copying settings from the older data
' objects into the newer ones. One helper maps an edit-state value from the older enumeration to
' the newer one, and the other turns a setting stored as text into a Boolean.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V30toV53.Common
    ''' <summary>データ変換クラス(共通)</summary>
    ''' <remarks>機能詳細説明</remarks>
    Public Class CCommon
        ''' <summary>EditFlgを取得する</summary>
        ''' <remarks>機能詳細説明</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' Each older member maps to the newer member of the same name; a value outside these
            ' seven cases falls out of the Select, and the function returns EEditFlag's default
            ' value.
            Select Case objEditFlag
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>XMLの文字列をBoolean型に変換</summary>
        ''' <param name="strParam">XMLの文字列</param>
        ''' <returns name="Boolean">変換した結果（True/False）</returns>
        ''' <remarks>機能詳細説明</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text yields False without reaching CBool, and so does Nothing, because VB
            ' string equality treats Nothing as equal to "".
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case and also numeric text, where "0"
            ' gives False and any other number gives True; any other text throws
            ' InvalidCastException.
            Return CBool(strParam)

        End Function
    End Class
End Namespace
