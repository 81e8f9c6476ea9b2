' Turns delimited text into a two-dimensional string array indexed (column, row). ToArray first
' passes the file to FileToArray. FileToArray copies the file to a temporary file, guesses its
' encoding with GetCode, and reads it twice with TextFieldParser: once to size the array and once
' to fill it. Only when that step is skipped or returns False does ToArray split the in-memory
' text itself, using getDelimiterBefore to rejoin quoted pieces. Both routes strip CR, LF, tab and
' backspace characters from cell values and return the array through a ByRef parameter.
Namespace Utility
    Friend Class Csv

#Region " 共用メソッド "

        ''' <summary>
        ''' CSV文字列から二次元配列を作成する
        ''' </summary>
        ''' <param name="strCsvData">CSV文字列</param>
        ''' <param name="chrDelimiter">区切り文字</param>
        ''' <param name="chrQuotationMark">引用符(「</param>
        ''' <param name="strDataArray">生成された二次元配列</param>
        ''' <param name="strFileName">読み込みファイル名</param>
        ''' <returns>成否(True:成功/False:失敗)</returns>
        ''' <remarks></remarks>
        Friend Shared Function ToArray(ByVal strCsvData As String, _
                                       ByVal chrDelimiter() As Char, _
                                       ByVal chrQuotationMark As Char, _
                                       ByRef strDataArray(,) As String, _
                                       ByVal strFileName As String) As Boolean

            ' Any exception thrown in FileToArray also lands in this Catch, such as a failed
            ' temporary copy. In that case ToArray returns False at once and does not try the
            ' in-memory split.
            Try
                Dim blnRet As Boolean
                Dim strData As String
                Dim intStringRet As Integer
                Dim str1() As String
                Dim intRowCount As Integer
                Dim intColumnCount As Integer
                Dim intBufferSetCount As Integer
                Dim intBufferCount As Integer
                Dim intFlagster As Integer
                Dim intNowColumnCount As Integer
                Dim intNowRowCount As Integer
                Dim intMaxColumn As Integer
                Dim str2() As String
                Dim strTemp(,) As String
                Dim str3() As String
                Dim str4() As String
                Dim str5 As String
                Dim strData2 As String
                Dim intLoop1 As Integer = 0

                'チェック
                If Not String.IsNullOrEmpty(New String(chrDelimiter)) AndAlso InStr(strCsvData, New String(chrDelimiter)) > -1 Then
                    '予備　ファイルからの2次元化
                    If FileToArray(strFileName, chrDelimiter, chrQuotationMark, strDataArray) Then
                        ' A False from FileToArray, for example after a malformed double-quoted
                        ' line, falls through to the in-memory split below.
                        Return True
                    End If
                End If

                'はじめに1行ずつに区切る
                '改行しかないレコードがあった場合に除外してしまう
                str3 = {vbCrLf, vbCr, vbLf}
                ' CR LF is listed before CR and LF so a Windows line break gives one split, not an
                ' extra empty line. None keeps empty lines, so each one later becomes a row.
                str1 = strCsvData.Split(str3, StringSplitOptions.None)
                blnRet = False
                ' Trailing lines whose pieces are all empty are cut from the end, but index 0 is
                ' never examined, so one line always remains. Example: a,b CR LF , CR LF gives the
                ' lines a,b, a comma and an empty string; the last two are dropped.
                For intLoop1 = str1.Length - 1 To 1 Step -1
                    'カンマで区切る
                    If chrDelimiter Is Nothing Then
                        ReDim Preserve str4(0)
                        str4(0) = str1(intLoop1)
                    Else
                        str4 = str1(intLoop1).Split(chrDelimiter)
                    End If

                    'チェック(なにかデータがある場合を確認)
                    For intLoop2 As Integer = 0 To str4.Length - 1
                        If str4(intLoop2) <> "" Then
                            blnRet = True
                        End If
                    Next
                    If blnRet = True Then
                        Exit For
                    Else
                        ReDim Preserve str1(-1 + (intLoop1 - 1 + 1))
                    End If
                Next

                ' The number of lines and the widest piece count bound the scratch array. Each
                ' line becomes exactly one row, and merging quoted pieces can only narrow a row.
                intBufferSetCount = str1.Length 'カンマ数の最大
                intBufferCount = 0
                For intLoop1 = 0 To str1.Length - 1
                    'カンマで区切る
                    If chrDelimiter Is Nothing Then
                        ReDim Preserve str2(0)
                        str2(0) = str1(intLoop1)
                    Else
                        str2 = str1(intLoop1).Split(chrDelimiter)
                    End If
                    '列数をカウント
                    intColumnCount = str2.Length
                    '一番多い列数の確認
                    If intBufferCount < intColumnCount Then
                        intBufferCount = intColumnCount
                    End If
                Next

                '全体を1行にまとめる
                ReDim strTemp(-1 + (intBufferCount - 1 + 1), -1 + (intBufferSetCount - 1 + 1))

                ' str5 collects the pieces of a quoted field that the delimiter split apart.
                ' intFlagster is 0 while no such field is open and -1 while one is.
                str5 = ""
                intFlagster = 0
                intNowRowCount = 0
                intNowColumnCount = 0
                intMaxColumn = 0
                For intLoop1 = 0 To str1.Length - 1
                    'カンマで区切る
                    If chrDelimiter Is Nothing Then
                        ReDim Preserve str3(0)
                        str3(0) = str1(intLoop1)
                    Else
                        str3 = str1(intLoop1).Split(chrDelimiter)
                    End If

                    For intLoop2 As Integer = 0 To str3.Length - 1

                        strData2 = str3(intLoop2)

                        ' A piece counts as quoted when it starts or ends with the quote mark. The
                        ' > -1 test matters for an empty piece, whose LastIndexOf of -1 equals
                        ' Length - 1. With no field open, a piece quoted at both ends, or only at
                        ' its end, is stored with all leading and trailing marks trimmed, so ""a""
                        ' becomes a.
                        If strData2.IndexOf(chrQuotationMark) = 0 OrElse _
                               (strData2.LastIndexOf(chrQuotationMark) = (strData2.Length - 1) AndAlso strData2.LastIndexOf(chrQuotationMark) > -1) Then
                            '文字列の最初が引用符　又は 文字列の最後が引用符で、別の文字列の途中にない
                            If strData2.IndexOf(chrQuotationMark) = 0 AndAlso strData2.LastIndexOf(chrQuotationMark) = (strData2.Length - 1) Then
                                '文字列の最初が引用符　及び 文字列の最後が引用符（1文字の場合含む）
                                If intFlagster = 0 Then
                                    '_______________単体____________________
                                    strTemp(intNowColumnCount, intNowRowCount) = strData2.Trim(chrQuotationMark)
                                Else
                                    ' Inside an open field, a piece that starts and ends with a
                                    ' quote mark is appended after its delimiter, marks included.
                                    str5 = str5 & getDelimiterBefore(str1(intLoop1), str3, intLoop2) & strData2
                                End If
                            ElseIf intFlagster = 0 AndAlso _
                                   strData2.LastIndexOf(chrQuotationMark) = (strData2.Length - 1) AndAlso strData2.LastIndexOf(chrQuotationMark) > -1 Then
                                '文字列の最初が引用符でなく　　　フラグ無効　又は　文字列の最後が引用符で、別の文字列の途中にない
                                '_____________フラグ立てる___　　　________________フラグ続ける___________
                                strTemp(intNowColumnCount, intNowRowCount) = str5 & strData2.Trim(chrQuotationMark)
                            Else
                                '文字列の最初が引用符　　　　　　 　か　　又は　文字列の最後が引用符（1文字の場合含む）
                                intFlagster = Not intFlagster
                                ' Here the piece either starts with a quote mark without ending
                                ' with one, or ends with one while a field is open; either way the
                                ' state flips. Example: "a opens and sets str5 to a, then b"
                                ' writes str5, the delimiter and b into the current column and returns
                                ' the flag to 0.
                                If intFlagster = -1 Then
                                    str5 = strData2.Trim(chrQuotationMark)
                                Else
                                    ' getDelimiterBefore restores the delimiter character that
                                    ' actually stood between the pieces, so with several
                                    ' delimiters the merged field keeps its own separator.
                                    strTemp(intNowColumnCount, intNowRowCount) = str5 & getDelimiterBefore(str1(intLoop1), str3, intLoop2) & strData2.Trim(chrQuotationMark)
                                End If
                            End If
                        Else
                            ' A piece with no quote mark at either end is copied as it is while no
                            ' field is open. While a field is open, it is appended to str5 after
                            ' its delimiter.
                            If intFlagster = 0 Then
                                strTemp(intNowColumnCount, intNowRowCount) = strData2
                            Else
                                str5 = str5 & getDelimiterBefore(str1(intLoop1), str3, intLoop2) & strData2
                            End If
                        End If
                        ' intFlagster only ever holds 0 or -1, because Not on an Integer inverts
                        ' every bit. While it is -1 the column does not move, so all pieces of one
                        ' quoted field share a cell, and each piece advances the column at most
                        ' once.
                        If intFlagster = 0 Then
                            intNowColumnCount = intNowColumnCount + 1
                        End If

                        ' A field still open at the last piece is closed here, so a quoted field
                        ' never continues onto the next line. Example: x,"a,b splits into x, "a
                        ' and b; x fills column 0, "a opens with str5 = a, b makes str5 = a,b, and
                        ' this step writes a,b to column 1.
                        If intLoop2 = str3.Length - 1 AndAlso _
                                intFlagster = -1 Then
                            strTemp(intNowColumnCount, intNowRowCount) = str5
                            intFlagster = 0
                            intNowColumnCount = intNowColumnCount + 1
                        End If
                    Next

                    '列の入れ替え
                    str5 = ""
                    ' intMaxColumn records the widest row actually produced. It can be narrower
                    ' than the scratch width when pieces were merged, and it sizes the result.
                    If intMaxColumn < intNowColumnCount Then
                        intMaxColumn = intNowColumnCount
                    End If
                    If intFlagster = 0 Then
                        intNowRowCount = intNowRowCount + 1
                        intNowColumnCount = 0
                    End If
                Next

                Dim strTemp2(,) As String = strTemp 'ReDimで削除再定義できなかった
                ' ReDim without Preserve gives strTemp2 a new array, leaving strTemp's array and
                ' its contents in place for the copy loop.
                ReDim strTemp2(-1 + (intMaxColumn - 1 + 1), -1 + (intNowRowCount - 1 + 1))

                Dim strData3 As String = ""
                For intLoop1 = 0 To intNowRowCount - 1
                    For intLoop2 As Integer = 0 To intMaxColumn - 1
                        strData3 = strTemp(intLoop2, intLoop1)
                        ' Cells never written stay Nothing; the others lose CR, LF, tab and
                        ' backspace characters. An empty input reaching this route gives a 1 by 1
                        ' array holding an empty string.
                        If Not String.IsNullOrEmpty(strData3) Then
                            strData3 = strData3.Replace(vbCrLf, "")
                            strData3 = strData3.Replace(vbCr, "")
                            strData3 = strData3.Replace(vbLf, "")
                            strData3 = strData3.Replace(ControlChars.Tab, "")
                            strData3 = strData3.Replace(ControlChars.Back, "")
                        End If
                        strTemp2(intLoop2, intLoop1) = strData3
                    Next
                Next
                strDataArray = strTemp2
                Return True

            Catch ex As Exception
                '例外が発生した時の処理
                strDataArray = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns the delimiter character that precedes piece intIndex of strLine.
        ''' </summary>
        Private Shared Function getDelimiterBefore(ByVal strLine As String _
                , ByVal strPieces() As String _
                , ByVal intIndex As Integer) As String

            ' A piece starts after the earlier pieces plus one delimiter each, and starting at -1
            ' leaves intPos on the delimiter just before it. Example: ab;c,d split on ; and ,
            ' gives index 2 a position of -1 + 3 + 2 = 4, the comma. Callers reach this only while
            ' a field opened by an earlier piece of the same line is pending, so intIndex is at
            ' least 1.
            Dim intPos As Integer = -1
            For intLoop As Integer = 0 To intIndex - 1
                intPos += strPieces(intLoop).Length + 1
            Next
            Return strLine.Substring(intPos, 1)

        End Function

        ''' <summary>
        ''' True only when the two characters at intPoint are both the quote mark, as at index 1 of
        ''' a""b. Fewer than two remaining characters give False.
        ''' </summary>
        Private Shared Function isDoubleQuotationMark(ByVal strData As String _
                , ByVal intPoint As Integer _
                , ByVal chrQuotationMark As Char) As Boolean

            If chrQuotationMark = "" Then
                Return False
            End If

            If strData.Length < intPoint + 2 Then
                Return False
            End If

            If strData.Substring(intPoint, 2) = chrQuotationMark & chrQuotationMark Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' True when the character at intPoint is the quote mark and the next one is not, so a
        ''' doubled mark does not count. A mark in the last position gives False.
        ''' </summary>
        Private Shared Function isDoubleQuotationMarkSingle(ByVal strData As String _
                , ByVal intPoint As Integer _
                , ByVal chrQuotationMark As Char) As Boolean

            If chrQuotationMark = "" Then
                Return False
            End If

            If strData.Length < intPoint + 2 Then
                Return False
            End If

            'ダブル〜〜でない処理
            If strData.Substring(intPoint, 1) = chrQuotationMark And _
              Not strData.Substring(intPoint + 1, 1) = chrQuotationMark Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' True when the quote mark at intPoint is followed directly by one of the delimiter
        ''' characters.
        ''' </summary>
        Private Shared Function isQuotationMarkAndDelimiter(ByVal strData As String _
                , ByVal intPoint As Integer _
                , ByVal chrQuotationMark As Char _
                , ByVal chrDelimiter() As Char) As Boolean

            If chrQuotationMark = "" Then
                Return False
            End If

            If strData.Length < intPoint + 2 Then
                Return False
            End If

            If strData.Substring(intPoint, 1) = chrQuotationMark AndAlso _
                                 isDelimiter(strData.Substring(intPoint + 1, 1), chrDelimiter) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' True when the quote mark is followed by CR LF. Three characters must remain from
        ''' intPoint, so a lone CR or LF never matches.
        ''' </summary>
        Private Shared Function isQuotationMarkAndCrLf(ByVal strData As String _
                , ByVal intPoint As Integer _
                , ByVal chrQuotationMark As Char) As Boolean

            If chrQuotationMark = "" Then
                Return False
            End If

            If strData.Length < intPoint + 3 Then
                Return False
            End If

            If strData.Substring(intPoint, 3) = chrQuotationMark & vbCrLf Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' True when a delimiter character at intPoint is followed directly by the quote mark.
        ''' </summary>
        Private Shared Function isDelimiterAndQuotationMark(ByVal strData As String _
                , ByVal intPoint As Integer _
                , ByVal chrQuotationMark As Char _
                , ByVal chrDelimiter() As Char) As Boolean

            If chrQuotationMark = "" Then
                Return False
            End If

            If strData.Length < intPoint + 2 Then
                Return False
            End If

            If isDelimiter(strData.Substring(intPoint, 1), chrDelimiter) AndAlso _
               strData.Substring(intPoint + 1, 1) = chrQuotationMark Then
                Return True
            Else
                Return False
            End If

        End Function

        Private Shared Function isCrLf(ByVal strData As String _
                , ByVal intPoint As Integer) As Boolean

            If strData.Length < intPoint + 2 Then
                Return False
            End If

            If strData.Substring(intPoint, 2) = vbCrLf Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Each delimiter Char is compared with strTarget as a string, so only a one-character
        ''' target can match. A Nothing array or any exception gives False.
        ''' </summary>
        Private Shared Function isDelimiter(ByVal strTarget As String _
                , ByVal chrDelimiter() As Char) As Boolean

            Try

                If chrDelimiter Is Nothing Then
                    Return False
                End If

                For intLoop As Integer = 0 To chrDelimiter.GetUpperBound(0)
                    If chrDelimiter(intLoop) = strTarget Then
                        Return True
                    End If
                Next intLoop

                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        '■■■■■■ Ver1.6 現在の復号関数 しかし、フィールド内の改行には未対応 ■■■■■■
        '  ２つつなげたCSVで完了できません(２番目をゴミとみなす）

        Friend Shared Function FileToArray(ByVal strFileName As String, _
                                           ByVal chrDelimiter() As Char, _
                                           ByVal chrQuotationMark As Char, _
                                           ByRef strDataArray(,) As String) As Boolean

            ' CreateTempFile runs outside any Try, so a failed copy throws to the caller instead
            ' of returning False. Every later exit deletes the copy.
            Const strTempName As String = "temp.txt"
            Dim blnRet As Boolean = False

            ' エンコードを確認する
            Dim strTempFile As String = CreateTempFile(strFileName)

            Dim buffer As IO.FileStream = Nothing
            Dim encoding As System.Text.Encoding = Nothing

            Try
                ' コピー元をFileStreamで開く
                buffer = New IO.FileStream(strTempFile _
                    , IO.FileMode.Open _
                    , IO.FileAccess.Read)

                Dim bytFileData() As Byte = New Byte(buffer.Length - 1) {}
                Dim bytDecodeFileData() As Byte = New Byte(buffer.Length - 1) {}

                buffer.Read(bytFileData, 0, bytFileData.Length)
                buffer.Close()
                buffer = Nothing

                ' ファイルデータよりエンコードを取得する
                encoding = GetCode(bytFileData)
                'エンコード判別。不明な場合はデフォルト
                If encoding Is Nothing Then
                    ' GetCode returns Nothing when none of its tests gives a clear answer, such as
                    ' for plain ASCII text, and the system default code page is used then.
                    encoding = System.Text.Encoding.Default
                End If

            Catch ex As Exception
                ' A read failure removes the temporary copy and returns False without assigning
                ' strDataArray.
                If Not buffer Is Nothing Then buffer.Close()
                If IO.File.Exists(strTempFile) Then
                    IO.File.Delete(strTempFile)
                End If
                Return blnRet
            Finally
                If Not buffer Is Nothing Then
                    buffer.Close()
                    buffer = Nothing
                End If
            End Try

            Try
                'フィールド構造解析用
                Dim strTextFieldArray(,) As String = Nothing
                Dim strColumnArray() As String = Nothing

                ' Each delimiter Char becomes a one-character string, which is the form
                ' SetDelimiters accepts.
                ReDim strColumnArray(-1 + (chrDelimiter.Length - 1 + 1))

                For intLoop As Integer = 0 To chrDelimiter.Length - 1
                    If chrDelimiter(intLoop).Equals(ControlChars.Tab) Then
                        '区切り文字がタブの場合の無理やり変更
                        strColumnArray(intLoop) = vbTab
                    Else
                        strColumnArray(intLoop) = chrDelimiter(intLoop)
                    End If
                Next

                Dim intColumns As Integer = 0
                Dim intRows As Integer = 0
                Dim intColumnLoop As Integer = 0
                Dim intRowsLoop As Integer = 0

                'まずファイルを開き一行ごとにカンマ区切りで一次元の多次元配列にいれる
                Using textfield As Microsoft.VisualBasic.FileIO.TextFieldParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(strTempFile, encoding)
                    ' This pass only counts records and the widest record, because the array's
                    ' bounds must be fixed before any field is stored. The parser skips blank
                    ' lines in both passes, so the counts match the second pass.
                    textfield.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited   '区切り文字で
                    textfield.SetDelimiters(strColumnArray) '列区切り文字が","と指定
                    ' Left at its default, the parser lets fields in double quotes hold delimiters
                    ' and line breaks. Any other quote mark switches this off, so every delimiter
                    ' splits and that mark stays in the text.
                    If Not chrQuotationMark.ToString().Equals("""") Then
                        'ダブルクォーテーションでない引用符の場合後処理
                        textfield.HasFieldsEnclosedInQuotes = False
                    End If
                    textfield.TrimWhiteSpace = False        '前後スペースをトリムしない

                    While Not textfield.EndOfData  '全てのデータを読み込んでいないときは繰り返し
                        Dim strField As String() = textfield.ReadFields  '1行読み込む
                        intRows += 1
                        '一番多い列数の確認
                        If intColumns < strField.Length Then
                            intColumns = strField.Length
                        End If
                        '※ヘッダ行の列数が少ないことが多いため行の数の総数を取得しない
                    End While
                End Using

                '                     (列,行)
                ReDim Preserve strTextFieldArray(intColumns - 1, intRows - 1)


                ' The second pass must use the same settings as the first, or records could exceed
                ' the bounds just set. Short records leave their trailing cells Nothing, and an
                ' empty file gives bounds of -1 and still returns True.
                Using textfield As Microsoft.VisualBasic.FileIO.TextFieldParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(strTempFile, encoding)
                    textfield.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited   '区切り文字で
                    textfield.SetDelimiters(strColumnArray) '列区切り文字が","と指定
                    If Not chrQuotationMark.ToString().Equals("""") Then
                        'ダブルクォーテーションでない引用符の場合後処理
                        textfield.HasFieldsEnclosedInQuotes = False
                    End If
                    textfield.TrimWhiteSpace = False        '前後スペースをトリムしない

                    While Not textfield.EndOfData  '全てのデータを読み込んでいないときは繰り返し
                        Dim strReadLineData As String() = textfield.ReadFields  '1行読み込む

                        intRowsLoop += 1
                        intColumnLoop = 0

                        Dim strFieldData As String
                        For Each strFieldData In strReadLineData
                            'ゴミらしき文字列の置き換え。本来ならしない方がよい
                            strFieldData = strFieldData.Replace(vbCrLf, "")
                            strFieldData = strFieldData.Replace(vbCr, "")
                            strFieldData = strFieldData.Replace(vbLf, "")
                            strFieldData = strFieldData.Replace(ControlChars.Tab, "")
                            strFieldData = strFieldData.Replace(ControlChars.Back, "")
                            strTextFieldArray(intColumnLoop, intRowsLoop - 1) = strFieldData
                            intColumnLoop += 1
                        Next

                    End While

                End Using

                strDataArray = strTextFieldArray
                blnRet = True

            Catch ex As Exception
                'エラー時
                strDataArray = Nothing
                ' A MalformedLineException from an unbalanced double-quoted field ends here, and
                ' ToArray then falls back to its own split. Finally still deletes the copy.
                Return False

            Finally
                '一時ファイルの削除
                If IO.File.Exists(strTempFile) Then
                    IO.File.Delete(strTempFile)
                End If
            End Try

            Return blnRet

        End Function

        ''' <summary>
        ''' 一時ファイルを作成する
        ''' </summary>
        Friend Shared Function CreateTempFile(ByVal strFileName As String) As String

            'テンポラリファイルの取得
            Dim strTempPathName As String = IO.Path.GetTempFileName()
            ' GetTempFileName creates an empty file under a unique name. Deleting it lets
            ' File.Copy, which does not overwrite, use that name, and the caller must delete the
            ' copy.
            IO.File.Delete(strTempPathName)
            IO.File.Copy(strFileName, strTempPathName)
            Return strTempPathName

        End Function

        ' ファイルデータから文字コードを取得する
        ' ひとつずつバイトを調べてJISコードの可能性が高いか、
        ' もしくはShift JISの可能性が高いかをカウントしていきます
        Friend Shared Function GetCode(ByVal byts() As Byte) As System.Text.Encoding
            ' The bytes are tested in stages: control bytes first, then JIS escape sequences. Only
            ' after that are Shift JIS, EUC-JP and UTF-8 each scored over the whole array and
            ' compared.
            Dim byt1 As Byte
            Dim byt2 As Byte
            Dim length As Integer = byts.Length
            Dim flagUnicode As Integer = 0
            Dim cntJIS As Integer = 0
            Dim cntSJIS As Integer = 0
            Dim cntEUCJP As Integer = 0
            Dim cntUTF8 As Integer = 0

            Dim i As Integer

            '但し、Unicodeの可能性があるか調べる
            For i = 0 To length - 1
                ' Bytes 0 to 6, 127 and 255 mark the data as non-text; tab, CR and LF lie above 6.
                ' A zero byte that is neither first nor last and follows a byte of 127 or less is
                ' counted in cntJIS. Example: 41 00 42 00 counts the zero at index 1 and returns
                ' UTF-16 little-endian; without such a zero the result is Nothing.
                If byts(i) <= 6 OrElse byts(i) = 127 OrElse byts(i) = 255 Then
                    'ヘッダーらしきものがある
                    flagUnicode += 1
                    If length - 1 > i AndAlso byts(i) = 0 AndAlso 0 < i AndAlso byts(i - 1) <= 127 Then
                        cntJIS += 1
                    End If
                End If
            Next
            If flagUnicode > 0 Then
                If cntJIS > 0 Then
                    Return System.Text.UnicodeEncoding.Unicode
                End If
                Return Nothing
            End If

            ' 0から順にデータの終端までを調べていく
            For i = 0 To length - 2
                ' The first ESC byte found ends the search when it matches: a following byte of
                ' 0x80 or more gives ASCII, and a recognised sequence gives code page 50220. The
                ' length - n > i tests ensure the bytes read after ESC exist.
                byt1 = byts(i)
                byt2 = byts(i + 1)

                ' JISの可能性を調べる
                If byt1 = &H1B Then
                    ' 2バイトめが0x80以上なら、SJISとJISの可能性はない
                    If byt2 >= &H80 Then
                        Return System.Text.UnicodeEncoding.ASCII
                    End If

                    ' 3バイトめが残っている場合
                    If length - 2 > i AndAlso byt2 = &H24 AndAlso byts(i + 2) = &H40 Then
                        ' 「ESC, $, @」なら旧JIS
                        Return System.Text.Encoding.GetEncoding(50220)
                    ElseIf length - 2 > i AndAlso byt2 = &H24 AndAlso byts(i + 2) = &H42 Then
                        ' 「ESC, $, B」なら新JIS
                        Return System.Text.Encoding.GetEncoding(50220)
                    ElseIf length - 5 > i AndAlso byt2 = &H26 AndAlso byts(i + 2) = &H40 AndAlso byts(i + 3) = &H1B AndAlso byts(i + 4) = &H24 AndAlso byts(i + 5) = &H42 Then
                        ' 「ESC, &, @, ESC, $, B」なら新JIS(JIS X 0212 - 1990)
                        Return System.Text.Encoding.GetEncoding(50220)
                    ElseIf length - 3 > i AndAlso byt2 = &H24 AndAlso byts(i + 2) = &H28 AndAlso byts(i + 3) = &H44 Then
                        ' 「ESC, $, (, D」ならJIS X 0212 - 1990
                        Return System.Text.Encoding.GetEncoding(50220)
                    ElseIf length - 2 > i AndAlso byt2 = &H28 Then
                        ' 「ESC, (」で始まるJISX201とJISX0212は日本語処理系ではあまり見られないが、一応チェック
                        If byts(i + 2) = &H42 OrElse byts(i + 2) = &H4A Then
                            Return System.Text.Encoding.GetEncoding(50220)
                        End If
                    End If
                    ' This catches ESC ( I, which the ESC ( branch above enters but rejects, since
                    ' that branch accepts only B or J as the third byte.
                    If length - 2 > i AndAlso byt2 = &H28 AndAlso byts(i + 2) = &H49 Then
                        ' 「ESC, (, I」で始まるJISX0201カナも日本語処理系ではあまり見られないが、一応チェック
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                End If
            Next

            ' SJISの可能性を調べる
            For i = 0 To length - 2
                ' A matched pair adds 2, and i += 1 skips its trail byte, because changing a For
                ' variable carries over to the next step. Example: 82 A0 scores 2 and the scan
                ' resumes after A0.
                byt1 = byts(i)
                byt2 = byts(i + 1)
                ' SJIS 1バイト目のコードは「0x81-0x9F,0xE0-0xFC」、EUC-JP,JIS X 0208の1バイト目は0xA1-0xFE
                If (&H81 <= byt1 AndAlso byt1 <= &H9F) OrElse (&HE0 <= byt1 AndAlso byt1 <= &HFC) Then
                    ' 2バイトめは「0x40-0x7E,0x80-0xFC」、EUC-JP,JIS X 0208の2バイト目は0xA1-0xFE
                    If (&H40 <= byt2 AndAlso byt2 <= &H7E) OrElse (&H80 <= byt2 AndAlso byt2 <= &HFC) Then
                        cntSJIS += 2
                        i += 1
                    End If
                End If
            Next

            ' EUC-JPとJIS X 0208の可能性を調べる
            For i = 0 To length - 2
                byt1 = byts(i)
                byt2 = byts(i + 1)
                ' EUC-JP,JIS X 0208の1バイト目は0xA1-0xFE、SJIS 1バイト目のコードは「0x81-0x9F,0xE0-0xFC」
                If ((&HA1 <= byt1 AndAlso byt1 <= &HFE) AndAlso (&HA1 <= byt2 AndAlso byt2 <= &HFE)) _
                    OrElse (byt1 = &H8E AndAlso (&HA1 <= byt2 AndAlso byt2 <= &HDF)) Then
                    ' EUC-JP,JIS X 0208の2バイト目は0xA1-0xFE、半角カナの2バイト目は0xA1-0xDF
                    cntEUCJP += 2
                    i += 1
                ElseIf length - 2 > i AndAlso byt1 = &H8F AndAlso &HA1 <= byt2 AndAlso byt2 <= &HFE AndAlso &HA1 <= byts(i + 2) AndAlso byts(i + 2) <= &HFE Then
                    ' 3バイトコードの解析
                    ' コードセットが3バイトコードで予約されているのは「0xA0-0xFF」
                    ' JISX0212(EUC-JP)用のコードセット(1バイト目:0x8F 2,3バイト目は0xA1-0xFE)
                    cntEUCJP += 3
                    ' This branch sees only lead 0x8F, which the branch above never takes.
                    i += 2
                End If
            Next

            ' UTF-8の可能性を調べる
            For i = 0 To length - 2
                ' Only two- and three-byte UTF-8 forms are scored, and the same bytes can score in
                ' several loops. Example: E3 81 82 scores 3 here and 2 as a Shift JIS pair, so
                ' UTF-8 wins.
                byt1 = byts(i)
                byt2 = byts(i + 1)
                ' UTF-8は2バイト発見した場合
                If &HC0 <= byt1 AndAlso byt1 <= &HDF AndAlso &H80 <= byt2 AndAlso byt2 <= &HBF Then
                    cntUTF8 += 2
                    i += 1
                    ' UTF-8は3バイト発見した場合
                ElseIf length - 2 > i AndAlso &HE0 <= byt1 AndAlso byt1 <= &HEF AndAlso &H80 <= byt2 AndAlso _
                         byt2 <= &HBF AndAlso &H80 <= byts(i + 2) AndAlso byts(i + 2) <= &HBF Then
                    cntUTF8 += 3
                    i += 2
                End If
            Next

            ' Only a strict winner is returned, so a tie, or all counts at 0, gives Nothing. A
            ' Shift JIS win maps to Encoding.Default, the system code page.
            If cntEUCJP > cntSJIS AndAlso cntEUCJP > cntUTF8 Then
                ' 1バイトコードと2バイトコードの解析
                ' EUC-JP(3バイトコード無し)らしき文字列が、もっとも多い場合
                Return System.Text.Encoding.GetEncoding(51932)
            ElseIf cntSJIS > cntEUCJP AndAlso cntSJIS > cntUTF8 Then
                Return System.Text.Encoding.Default
            ElseIf cntUTF8 > cntEUCJP AndAlso cntUTF8 > cntSJIS Then
                Return System.Text.Encoding.UTF8
            End If

            Return Nothing

        End Function

#End Region

    End Class
End Namespace
