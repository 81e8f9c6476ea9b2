' Checks whether every byte of a string's UTF-8 form is an ASCII letter, a digit or one of a fixed
' set of punctuation characters. GetUTF8Bytes supplies the byte value of each allowed character
' for the Select Case.
Imports System.Text
Imports System

Namespace Library.Check
Public Class Domain
    ''' <summary>
    ''' FQDN　＊＊.＊＊
    ''' </summary>
    ''' <param name="strCheckValue">チェック対象の文字列</param>
    ''' <returns>
    ''' True  ドメイン文字列 
    ''' False ドメイン文字列でない</returns>
    ''' <remarks></remarks>
    Public Shared Function IsDomainName(ByVal strCheckValue As String) As Boolean

        Dim bytArr As Byte()
        Dim blFlg As Boolean
        Dim i As Integer

        ' Any other byte ends the loop with False, including space, comma, control characters and
        ' every byte of a non-ASCII character. An empty string returns True. Only single bytes are
        ' tested, so the number and position of dots are not constrained: "a..b" passes.
        blFlg = True

        bytArr = System.Text.Encoding.UTF8.GetBytes(strCheckValue)

        For i = 0 To UBound(bytArr)

            Select Case bytArr(i)

                ' The Case bounds are recomputed through GetUTF8Bytes for each byte tested, and
                ' they equal the ASCII codes of the listed characters.
                Case CByte(GetUTF8Bytes("A")) To CByte(GetUTF8Bytes("Z"))
                Case CByte(GetUTF8Bytes("a")) To CByte(GetUTF8Bytes("z"))
                Case CByte(GetUTF8Bytes("0")) To CByte(GetUTF8Bytes("9"))
                Case CByte(GetUTF8Bytes("!")) _
                    , CByte(GetUTF8Bytes("@")) _
                    , CByte(GetUTF8Bytes("#")) _
                    , CByte(GetUTF8Bytes("$")) _
                    , CByte(GetUTF8Bytes("%")) _
                    , CByte(GetUTF8Bytes("^")) _
                    , CByte(GetUTF8Bytes("&")) _
                    , CByte(GetUTF8Bytes("*")) _
                    , CByte(GetUTF8Bytes("-")) _
                    , CByte(GetUTF8Bytes("_")) _
                    , CByte(GetUTF8Bytes("+")) _
                    , CByte(GetUTF8Bytes("=")) _
                    , CByte(GetUTF8Bytes("|")) _
                    , CByte(GetUTF8Bytes("(")) _
                    , CByte(GetUTF8Bytes(")")) _
                    , CByte(GetUTF8Bytes("~")) _
                    , CByte(GetUTF8Bytes("`")) _
                    , CByte(GetUTF8Bytes("'")) _
                    , CByte(GetUTF8Bytes(".")) _
                    , CByte(GetUTF8Bytes("?")) _
                    , CByte(GetUTF8Bytes("/"))
                Case Else
                    'それ以外の場合はエラー
                    blFlg = False
                    Exit For

            End Select

        Next i

        bytArr = Nothing

        Return blFlg

    End Function

    ''' <summary>
    ''' Returns the first UTF-8 byte of sChr, which is the character code for the single ASCII
    ''' characters passed here; for example, "A" gives 65.
    ''' </summary>
    Private Shared Function GetUTF8Bytes(ByVal sChr As String) As Byte

        Return System.Text.Encoding.UTF8.GetBytes(sChr)(0)

    End Function

End Class
End Namespace
