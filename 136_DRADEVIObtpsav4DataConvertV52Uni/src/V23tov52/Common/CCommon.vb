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

            ' Each V23 edit flag maps to the V52 member of the same name, so a new V23 member
            ' needs its own Case here.
            Select Case (objEditFlag)
                Case V23Define.EEditFlag.SET
                    Return V52Define.EEditFlag.SET

                Case V23Define.EEditFlag.NONE
                    Return V52Define.EEditFlag.NONE

                Case V23Define.EEditFlag.ADD
                    Return V52Define.EEditFlag.ADD

                Case V23Define.EEditFlag.DELETE
                    Return V52Define.EEditFlag.DELETE

                Case V23Define.EEditFlag.MODIFY
                    Return V52Define.EEditFlag.MODIFY

                Case V23Define.EEditFlag.ALL_DELETE_ADD
                    Return V52Define.EEditFlag.ALL_DELETE_ADD

                Case V23Define.EEditFlag.CHANGE
                    Return V52Define.EEditFlag.CHANGE

            End Select
        End Function

        ''' <summary>
        ''' 文字列Booleanに変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic this comparison is also true for Nothing, so both a null and an
            ' empty string give False.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True", "False" and numeric text, where "0" gives False; any other
            ' text throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
