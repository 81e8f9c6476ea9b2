' Holds two stateless helpers. One maps a V23 edit flag to the V52 edit flag of the same name, and
' the other turns a string into a Boolean, reading an empty string as False.
Imports V23Define = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports V52Define = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine

Namespace V23tov52.Common
    ''' <summary>
    ''' 共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 変更フラグを設定する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V23Define.EEditFlag) As V52Define.EEditFlag

            ' Each of the seven V23 flags maps to the V52 flag with the same name. A value outside
            ' them falls out of the Select, and the function then returns the default (zero) value
            ' of the V52 enum.
            Select Case (objEditFlag)
                Case V23Define.EEditFlag.Modified
                    Return V52Define.EEditFlag.Modified
                Case V23Define.EEditFlag.Appended
                    Return V52Define.EEditFlag.Appended
                Case V23Define.EEditFlag.Deleted
                    Return V52Define.EEditFlag.Deleted
                Case V23Define.EEditFlag.Registered
                    Return V52Define.EEditFlag.Registered
                Case V23Define.EEditFlag.NotRegistered
                    Return V52Define.EEditFlag.NotRegistered
                Case V23Define.EEditFlag.OnError
                    Return V52Define.EEditFlag.OnError
                Case V23Define.EEditFlag.OnErrorDuplicate
                    Return V52Define.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 文字列Booleanに変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so both give False here
            ' instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case as well as numeric text, so "0" gives
            ' False and "1" or "-1" gives True. Text such as "abc" throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
