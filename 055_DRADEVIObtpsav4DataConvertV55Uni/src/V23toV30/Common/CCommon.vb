' Converts edit flags and boolean strings for the V23-to-V30 step. The edit flag is handed to the
' V30 conversion library, while the string is parsed to a Boolean locally.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V23toV30.Common
Public Class CCommon
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  編集フラグV23をV30に変換する
    ''' </summary>
    ''' <param name="objEditFlag">V23編集フラグ</param>
    ''' <returns>V30編集フラグ</returns>
    ''' <remarks>
    ''' <para>作成情報：2009/11/06</para>
    ''' <para>備考：</para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        ' The unqualified return type CEnumDefine.EEditFlag resolves to the V30 enum through the
        ' Imports at the top, and the mapping itself is left entirely to the library call.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  文字列をブール値に変換する.
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>変換したブール値（空文字の場合は False）</returns>
    ''' <remarks>
    ''' <para>作成日: 2009/12/14
    ''' </para>
    ''' <para>備考:
    ''' </para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB string equality treats Nothing as equal to "", so both a null and an empty string
        ' return False here and never reach CBool.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts "True" or "False" in any case and also numeric text, so "0" gives False
        ' and "1" gives True. Any other text throws InvalidCastException.
        Return CBool(strParam)

    End Function

End Class
End Namespace
