' Sorts a name into a search-key group from its first character, using keypad-style letter groups
' such as "Abc" and "Pqrs" or Japanese kana rows such as "Ka" and "Ta". GetSearchKey picks the
' route. The Japanese route runs only when the caller asks for it and the current culture is
' Japanese. It gets a reading from CIme32.GetFurigana using the parent window handle, then
' classifies that reading's first character, accepting hiragana plus half-width and full-width
' Latin letters. Otherwise the name's own first character is checked against ASCII letters only.
' An unmatched character, an empty input or any exception yields "Other", and no state is kept
' between calls.
Imports System.Globalization
Imports DRADEVIO.bt.psa.v2.Library.Ime32Lib

Namespace Process
''' <summary>
''' 検索キーの文字列を取得する
''' </summary>
Public Class SearchKeySetting

    ''' <summary>
    ''' 検索キーの文字列を取得する
    ''' </summary>
    ''' <param name="handle">親画面のハンドル</param>
    Public Shared Function GetSearchKey(ByVal handle As System.IntPtr, ByVal strName As String, ByVal isJapan As Boolean) As String
        Try
            ' And evaluates both operands, so Culture_IsJapan runs even when isJapan is False.
            ' With isJapan True on an English system, a kanji name such as "山田" takes the ASCII
            ' route and ends as "Other".
            If isJapan = True And Culture_IsJapan() = True Then
                Return getSearchKeyJapan(handle, strName)
            Else
                Return getSearchKeyOther(strName)
            End If
        Catch ex As Exception
            ' Errors from either route become "Other", the same value as an unmatched character,
            ' so callers cannot tell a failure from an unknown initial.
            Return "Other"
        End Try
    End Function

    ''' <summary>
    ''' 検索キーの文字列を取得する
    ''' </summary>
    ''' <param name="handle">親画面のハンドル</param>
    Private Shared Function getSearchKeyJapan(ByVal handle As System.IntPtr, ByVal strName As String) As String
        Try
            Dim imeLib As New Ime32Lib.CIme32
            Dim strFuriganaName As String = imeLib.GetFurigana(handle, strName)

            ' VB compares Nothing as equal to "", so an empty or Nothing reading skips the Select
            ' and reaches the "Other" at the end.
            If strFuriganaName <> "" Then
                ' Only the first character decides the key. For example, the reading "やまだ" gives
                ' "や", which returns "Ya". Katakana is not listed, so a katakana reading falls to
                ' Case Else.
                Select Case strFuriganaName.Substring(0, 1)
                    Case "a", "b", "c", _
                            "A", "B", "C", _
                            "ａ", "ｂ", "ｃ", _
                            "Ａ", "Ｂ", "Ｃ"
                        Return "Abc"
                    Case "d", "e", "f", _
                         "D", "E", "F", _
                         "ｄ", "ｅ", "ｆ", _
                         "Ｄ", "Ｅ", "Ｆ"
                        Return "Def"
                    Case "g", "h", "i", _
                         "G", "H", "I", _
                         "ｇ", "ｈ", "ｉ", _
                         "Ｇ", "Ｈ", "Ｉ"
                        Return "Ghi"
                    Case "j", "k", "l", _
                         "J", "K", "L", _
                         "ｊ", "ｋ", "ｌ", _
                         "Ｊ", "Ｋ", "Ｌ"
                        Return "Jkl"
                    Case "m", "n", "o", _
                         "M", "N", "O", _
                         "ｍ", "ｎ", "ｏ", _
                         "Ｍ", "Ｎ", "Ｏ"
                        Return "Mno"
                    Case "p", "q", "r", "s", _
                         "P", "Q", "R", "S", _
                         "ｐ", "ｑ", "ｒ", "ｓ", _
                         "Ｐ", "Ｑ", "Ｒ", "Ｓ"
                        Return "Pqrs"
                    Case "t", "u", "v", _
                         "T", "U", "V", _
                         "ｔ", "ｕ", "ｖ", _
                         "Ｔ", "Ｕ", "Ｖ"
                        Return "Tuv"
                    Case "w", "x", "y", "z", _
                         "W", "X", "Y", "Z", _
                         "ｗ", "ｘ", "ｙ", "ｚ", _
                         "Ｗ", "Ｘ", "Ｙ", "Ｚ"
                        Return "Wxyz"
                    ' Small kana, voiced kana and semi-voiced kana are grouped with their base
                    ' row, so "ぁ" maps with "あ" and "ぱ" maps with "は".
                    Case "あ", "い", "う", "え", "お", _
                         "ぁ", "ぃ", "ぅ", "ぇ", "ぉ"
                        Return "Aa"
                    Case "か", "き", "く", "け", "こ", _
                         "が", "ぎ", "ぐ", "げ", "ご"
                        Return "Ka"
                    Case "さ", "し", "す", "せ", "そ", _
                         "ざ", "じ", "ず", "ぜ", "ぞ"
                        Return "Sa"
                    Case "た", "ち", "つ", "て", "と", _
                         "っ", _
                         "だ", "ぢ", "づ", "で", "ど"
                        Return "Ta"
                    Case "な", "に", "ぬ", "ね", "の"
                        Return "Na"
                    Case "は", "ひ", "ふ", "へ", "ほ", _
                         "ば", "び", "ぶ", "べ", "ぼ", _
                         "ぱ", "ぴ", "ぷ", "ぺ", "ぽ"
                        Return "Ha"
                    Case "ま", "み", "む", "め", "も"
                        Return "Ma"
                    Case "や", "ゆ", "よ", _
                         "ゃ", "ゅ", "ょ"
                        Return "Ya"
                    Case "ら", "り", "る", "れ", "ろ", _
                         "わ", "を", "ん", _
                         "ゐ", "ゑ", "ゎ"
                        ' The ra row, the wa row, "ん" and the old kana "ゐ", "ゑ" and small "ゎ" all
                        ' share one key.
                        Return "RaWa"
                    Case Else
                        Return "Other"
                End Select
            End If
            Return "Other"
        Catch ex As Exception
            Return "Other"
        End Try

    End Function

    ''' <summary>
    ''' 検索キーの文字列を取得する
    ''' </summary>
    ''' <param name="strName">検索する文字</param>
    ''' <returns>検索キー</returns>
    Private Shared Function getSearchKeyOther(ByVal strName As String) As String
        Try
            If strName <> "" Then
                ' Only half-width ASCII letters match here. "Smith" gives "S", which returns
                ' "Pqrs", while full-width "ａ" or any kana returns "Other".
                Select Case strName.Substring(0, 1)
                    Case "a", "b", "c", _
                         "A", "B", "C"
                        Return "Abc"
                    Case "d", "e", "f", _
                         "D", "E", "F"
                        Return "Def"
                    Case "g", "h", "i", _
                         "G", "H", "I"
                        Return "Ghi"
                    Case "j", "k", "l", _
                         "J", "K", "L"
                        Return "Jkl"
                    Case "m", "n", "o", _
                         "M", "N", "O"
                        Return "Mno"
                    Case "p", "q", "r", "s", _
                         "P", "Q", "R", "S"
                        Return "Pqrs"
                    Case "t", "u", "v", _
                         "T", "U", "V"
                        Return "Tuv"
                    Case "w", "x", "y", "z", _
                         "W", "X", "Y", "Z"
                        Return "Wxyz"
                    Case Else
                        Return "Other"
                End Select
            End If
            Return "Other"
        Catch ex As Exception
            Return "Other"
        End Try

    End Function
    ''' <summary>
    ''' OSの言語が日本語の場合はTrue
    ''' </summary>
    Private Shared Function Culture_IsJapan() As Boolean

        ' Failures inside this check count as non-Japanese, which sends GetSearchKey down the
        ' ASCII route.
        Try
            ' 比較用としては英語で設定
            Dim enCulture = New CultureInfo("en")
            If enCulture Is Nothing Then
                Return False
            End If

            ' OSのカルチャ情報
            Dim osCulture = New CultureInfo(CultureInfo.CurrentCulture.Name)
            If osCulture Is Nothing Then
                Return False
            End If

            ' This matches only the neutral culture "ja". A specific culture such as "ja-JP" fails
            ' here and is caught by the Parent check below, whose name is "ja".
            If osCulture.Name = "ja" Then
                Return True
            End If

            ' カルチャ情報がなんか変
            If osCulture.Parent Is Nothing Then
                Return False
            End If

            '言語の判定
            If osCulture.Parent.Name = "ja" Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
End Namespace
