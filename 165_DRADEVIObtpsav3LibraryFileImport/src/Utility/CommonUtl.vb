' Works out an index-tab key and a reading for a name. When both isJapan and Culture.IsJapan() are
' true, the reading returned by CIme32.GetFurigana decides the key; otherwise the name's own first
' character does. Latin letters are grouped as Abc through Wxyz, and in the Japanese path kana are
' grouped by row as Aa through RaWa. Empty input, unmatched characters and any exception all give
' "Other", and GetYomigana falls back to the name itself, so neither public function throws to its
' caller.
Imports DRADEVIO.bt.psa.v2.Library.Ime32Lib

Namespace Utility
''' <summary>
''' 共通処理クラスです
''' </summary>
Friend Class CommonUtl

#Region "キー取得"

    ''' <summary>
    ''' インデックスタブキー取得
    ''' </summary>
    ''' <param name="handle">ウインドウハンドル</param>
    ''' <param name="strName">名称</param>
    ''' <param name="isJapan">日本語環境？？</param>
    ''' <returns>キー</returns>
    Friend Shared Function GetSearchKey(ByVal handle As IntPtr, ByVal strName As String, ByVal isJapan As Boolean) As String

        Dim strSearchKey As String

        Try

            ' Because And does not short-circuit, Culture.IsJapan() is evaluated even when isJapan
            ' is False.
            If (isJapan And Culture.IsJapan()) Then
                strSearchKey = getSearchKeyJapan(handle, strName)
            Else
                strSearchKey = getSearchKeyOther(strName)
            End If

        Catch ex As Exception
            ' Any failure while choosing the path is reported as the "Other" tab.
            strSearchKey = "Other"

        End Try

        Return strSearchKey

    End Function

    ''' <summary>
    ''' 読み仮名取得
    ''' </summary>
    ''' <param name="handle">ウインドウハンドル</param>
    ''' <param name="strName">名称</param>
    ''' <param name="isJapan">日本語環境？？</param>
    ''' <returns>読み仮名(取得できない場合は名称)</returns>
    Friend Shared Function GetYomigana(ByVal handle As IntPtr, ByVal strName As String, ByVal isJapan As Boolean) As String

        ' Returns the reading only when it is non-empty. A blank reading, a non-Japanese setting
        ' or an exception all return strName unchanged.
        Try
            If (isJapan And Culture.IsJapan()) Then
                Dim strKey As String = New CIme32().GetFurigana(handle, strName)
                If strKey <> "" Then
                    Return strKey
                End If
            End If
        Catch ex As Exception
        End Try

        Return strName

    End Function

    ''' <summary>
    ''' インデックスタブキー取得(日本語環境)
    ''' </summary>
    ''' <param name="handle">ウインドウハンドル</param>
    ''' <param name="strName">名称</param>
    ''' <returns>キー</returns>
    Private Shared Function getSearchKeyJapan(ByVal handle As IntPtr, ByVal strName As String) As String

        Dim strSearchKey As String

        Try
            Dim ime32 As New CIme32()
            '日本人名の場合、ふりがなのキーでインデックスを取る。それ以外の場合は先頭の
            'キャラクタをキーとする
            Dim strKey As String

            ' The key is taken from the reading rather than from the name, so a name written in
            ' kanji is sorted by the first character of its reading.
            strKey = ime32.GetFurigana(handle, strName)

            '頭文字の取得
            Dim sTarget As String
            If strKey <> "" Then

                ' Only the first character counts; a reading that starts with "か" gives "Ka".
                sTarget = strKey.Substring(0, 1)
                Select Case sTarget
                    ' Both half-width and full-width Latin letters are accepted here, so "Ｍ" gives
                    ' "Mno" just as "m" does. The groups follow the 3/4-letter split, in which
                    ' Pqrs and Wxyz take four letters.
                    Case "a", "b", "c", "A", "B", "C", "ａ", "ｂ", "ｃ", "Ａ", "Ｂ", "Ｃ"
                        strSearchKey = "Abc"
                    Case "d", "e", "f", "D", "E", "F", "ｄ", "ｅ", "ｆ", "Ｄ", "Ｅ", "Ｆ"
                        strSearchKey = "Def"
                    Case "g", "h", "i", "G", "H", "I", "ｇ", "ｈ", "ｉ", "Ｇ", "Ｈ", "Ｉ"
                        strSearchKey = "Ghi"
                    Case "j", "k", "l", "J", "K", "L", "ｊ", "ｋ", "ｌ", "Ｊ", "Ｋ", "Ｌ"
                        strSearchKey = "Jkl"
                    Case "m", "n", "o", "M", "N", "O", "ｍ", "ｎ", "ｏ", "Ｍ", "Ｎ", "Ｏ"
                        strSearchKey = "Mno"
                    Case "p", "q", "r", "s", "P", "Q", "R", "S", "ｐ", "ｑ", "ｒ", "ｓ", "Ｐ", "Ｑ", "Ｒ", "Ｓ"
                        strSearchKey = "Pqrs"
                    Case "t", "u", "v", "T", "U", "V", "ｔ", "ｕ", "ｖ", "Ｔ", "Ｕ", "Ｖ"
                        strSearchKey = "Tuv"
                    Case "w", "x", "y", "z", "W", "X", "Y", "Z", "ｗ", "ｘ", "ｙ", "ｚ", "Ｗ", "Ｘ", "Ｙ", "Ｚ"
                        strSearchKey = "Wxyz"
                    ' Each kana row also covers its small and voiced forms. Characters not listed,
                    ' katakana among them, fall to "Other".
                    Case "あ", "い", "う", "え", "お", "ぁ", "ぃ", "ぅ", "ぇ", "ぉ"
                        strSearchKey = "Aa"
                    Case "か", "き", "く", "け", "こ", "が", "ぎ", "ぐ", "げ", "ご"
                        strSearchKey = "Ka"
                    Case "さ", "し", "す", "せ", "そ", "ざ", "じ", "ず", "ぜ", "ぞ"
                        strSearchKey = "Sa"
                    Case "た", "ち", "つ", "て", "と", "っ", "だ", "ぢ", "づ", "で", "ど"
                        strSearchKey = "Ta"
                    Case "な", "に", "ぬ", "ね", "の"
                        strSearchKey = "Na"
                    Case "は", "ひ", "ふ", "へ", "ほ", "ば", "び", "ぶ", "べ", "ぼ", "ぱ", "ぴ", "ぷ", "ぺ", "ぽ"
                        strSearchKey = "Ha"
                    Case "ま", "み", "む", "め", "も"
                        strSearchKey = "Ma"
                    Case "や", "ゆ", "よ", "ゃ", "ゅ", "ょ"
                        strSearchKey = "Ya"
                    ' The ら and わ rows share the single key "RaWa".
                    Case "ら", "り", "る", "れ", "ろ", "わ", "を", "ん", "ゐ", "ゑ", "ゎ"
                        strSearchKey = "RaWa"
                    Case Else
                        strSearchKey = "Other"
                End Select
            Else
                ' An empty reading gives "Other".
                strSearchKey = "Other"
            End If
        Catch ex As Exception
            ' 横文字の場合はエラーとなるので、その他として取り扱う
            strSearchKey = "Other"

        End Try

        Return strSearchKey

    End Function

    ''' <summary>
    ''' インデックスタブキー取得(その他)
    ''' </summary>
    ''' <param name="strName">名称</param>
    ''' <returns>キー</returns>
    Private Shared Function getSearchKeyOther(ByVal strName As String) As String

        Dim strSearchKey As String

        Try

            '頭文字の取得
            Dim sTarget As String
            ' In VB, Nothing compares equal to "", so both Nothing and an empty name give "Other"
            ' without calling Substring.
            If strName <> "" Then
                sTarget = strName.Substring(0, 1)
                Select Case sTarget
                    ' Only ASCII letters are matched on this path; full-width letters and kana
                    ' give "Other".
                    Case "a", "b", "c", "A", "B", "C"
                        strSearchKey = "Abc"
                    Case "d", "e", "f", "D", "E", "F"
                        strSearchKey = "Def"
                    Case "g", "h", "i", "G", "H", "I"
                        strSearchKey = "Ghi"
                    Case "j", "k", "l", "J", "K", "L"
                        strSearchKey = "Jkl"
                    Case "m", "n", "o", "M", "N", "O"
                        strSearchKey = "Mno"
                    Case "p", "q", "r", "s", "P", "Q", "R", "S"
                        strSearchKey = "Pqrs"
                    Case "t", "u", "v", "T", "U", "V"
                        strSearchKey = "Tuv"
                    Case "w", "x", "y", "z", "W", "X", "Y", "Z"
                        strSearchKey = "Wxyz"
                    Case Else
                        strSearchKey = "Other"
                End Select
            Else
                strSearchKey = "Other"
            End If
        Catch ex As Exception
            strSearchKey = "Other"

        End Try

        Return strSearchKey

    End Function

#End Region


End Class
End Namespace
