' Shared helpers that translate v3.2.2 values into v5.2 forms. They provide an edit-flag mapping
' between the two separate enum types and a string-to-Boolean conversion used throughout the
' authentication converter.
Imports [of] = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine '共通列挙体

Namespace V322tov52.Common
Public Class CCommon

    ''' <summary>
    ''' 該当するソースを渡すと該当するEditFlagを返す
    ''' </summary>
    ''' <param name="objEditFlag">ソース</param>
    ''' <returns>対象</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As [of].EEditFlag

        ' Each v3.2.2 flag maps to the same-named v5.2 flag. A value matching none of the cases
        ' reaches End Function without a Return, so the v5.2 enum's default value comes back.
        Select Case objEditFlag
            Case objEditFlag.Modified
                Return [of].EEditFlag.Modified
            Case objEditFlag.Appended
                Return [of].EEditFlag.Appended
            Case objEditFlag.Deleted
                Return [of].EEditFlag.Deleted
            Case objEditFlag.Registered
                Return [of].EEditFlag.Registered
            Case objEditFlag.NotRegistered
                Return [of].EEditFlag.NotRegistered
            Case objEditFlag.OnError
                Return [of].EEditFlag.OnError
            Case objEditFlag.OnErrorDuplicate
                Return [of].EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' 文字列の"True"は"1", "False"は""でくるから、Boolean変換時にエラーを出す。
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' An empty string, or Nothing, which VB compares equal to "", means False. Anything else
        ' goes to CBool, which accepts "True"/"False" or a number such as "1" (True) or "0"
        ' (False) and throws InvalidCastException on other text.
        If strParam = "" Then
            Return False
        End If

        Return CBool(strParam)

    End Function


End Class
End Namespace
