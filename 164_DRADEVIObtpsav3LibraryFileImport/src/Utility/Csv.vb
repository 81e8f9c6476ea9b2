' Turns delimited text into a String(,) indexed as (column, row). ToArray first hands the file to
' FileToArray, which copies it to a temporary file, guesses the encoding from the raw bytes with
' GetCode and parses the copy twice with TextFieldParser, once to size the array and once to fill
' it. When that path returns False, ToArray splits strCsvData itself and joins quoted pieces that
' the split cut apart. Both paths remove CR, LF, tab and backspace inside fields but keep spaces,
' and cells beyond a short row stay Nothing. The private is-prefixed functions test for quote,
' delimiter and line-break patterns at a given character index.
Option Strict On
Option Explicit On
Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Namespace Utility
    Friend Class Csv
#Region "公開関係メソッド"
        '*******************************************************************************************
        '* 機能
        '*   CSVをファイルにおとして問題のないCSVかをチェックする
        '* 戻り値
        '*   正常(True)、異常(False)
        '*******************************************************************************************
        Friend Shared Function ToArray(ByVal strCsvData As String, ByVal chrDelimiter() As Char, _
            ByVal chrQuotationMark As Char, ByRef strDataArray As String(,), ByVal strFileName As String) As Boolean

            Dim blnRet As Boolean
            ' Despite its label, intLineCount ends up holding the widest field count of any line
            ' and becomes the first dimension of strRes.
            Dim intLineCount As Integer                 '行数
            Dim strFieldData As String                  '1項目データ
            ' strRes is (column, row) and is sized before quote joining, so it can be wider than
            ' the final result.
            Dim strRes As String(,)
            Dim strResult As String(,)

            Dim strLineData() As String
            Dim strWork As String
            Dim strJoinValue As String
            Dim intCheck As Integer
            Dim intX1 As Integer
            Dim intY1 As Integer
            Dim intXMax As Integer
            Dim strLines As String()
            Dim intLines As Integer
            Dim strFieldDatas As String()
            Dim intField As Integer
            '20091120 start add
            Dim intFrom As Integer
            Dim intTo As Integer
            'end
            Dim intPos As Integer

            Try
                'ファイルから取得した場合は以下の処理を実施
                If chrDelimiter Is Nothing = False AndAlso chrDelimiter.GetLength(0) > 0 Then
                    If InStr(strCsvData, New String(chrDelimiter)) > -1 Then
                        If FileToArray(strFileName, chrDelimiter, chrQuotationMark, strDataArray) = True Then
                            Return True
                        End If
                    End If
                End If

                'Arrayにデータをコピー
                strLines = strCsvData.Split(New String() {vbCrLf, vbCr, vbLf}, StringSplitOptions.None)

                '空行ならば削除するフラグの初期化
                blnRet = False

                '空行ならば削除
                For intFrom = strLines.Length - 1 To 1 Step -1
                    '1行を項目へ分割する
                    If chrDelimiter Is Nothing Then
                        ' With no delimiter every line is one field; ReDim Preserve to a single
                        ' slot reuses the array between lines.
                        ReDim Preserve strFieldDatas(0)
                        strFieldDatas(0) = strLines(intFrom)
                    Else
                        strFieldDatas = strLines(intFrom).Split(chrDelimiter)
                    End If

                    'データに一つでも空以外があればフラグを立てる
                    For intTo = 0 To strFieldDatas.Length - 1
                        If strFieldDatas(intTo) <> "" Then
                            blnRet = True
                        End If
                    Next intTo

                    '空以外があればループ抜け
                    If blnRet Then
                        Exit For
                    End If

                    '全て空だった場合は行をカットして次にチェック
                    ReDim Preserve strLines(0 To intFrom - 1)

                Next intFrom

                '行数取得
                intLines = strLines.Length

                'チェック第一段階
                'CSVファイルの最大項目数を求める
                intLineCount = 0
                ' First pass: every remaining line is split the same way and the largest field
                ' count is kept, before any quote joining, so a quoted field that contains a
                ' delimiter widens this count.
                For intFrom = 0 To strLines.Length - 1
                    If chrDelimiter Is Nothing Then
                        ReDim Preserve strLineData(0)
                        strLineData(0) = strLines(intFrom)
                    Else
                        strLineData = strLines(intFrom).Split(chrDelimiter)
                    End If

                    '項目数
                    intField = strLineData.Length
                    If intLineCount < intField Then
                        intLineCount = intField
                    End If
                Next intFrom

                '読込するデータ項目数を設定
                strRes = New String(intLineCount - 1, intLines - 1) {}

                'パース前データの初期化
                strJoinValue = ""
                ' Parser state: intCheck is 0 outside a quoted run and -1 inside one (Not on an
                ' Integer flips 0 and -1), strJoinValue collects the pieces of the open run, and
                ' intX1, intY1 are the target column and row in strRes.
                intCheck = 0
                intY1 = 0
                intX1 = 0
                intXMax = 0

                '項目数で固定してデータの再編
                For intFrom = 0 To strLines.Length - 1

                    '1行を項目へ分割する
                    If chrDelimiter Is Nothing Then
                        ReDim Preserve strFieldDatas(0)
                        strFieldDatas(0) = strLines(intFrom)
                    Else
                        strFieldDatas = strLines(intFrom).Split(chrDelimiter)
                    End If

                    ' intPos is the offset of the current piece in the raw line; it grows by the
                    ' piece length plus one for the delimiter, so Chars(intPos - 1) is the
                    ' delimiter that Split removed, and it is put back when pieces are joined.
                    intPos = 0
                    For intTo = 0 To strFieldDatas.Length - 1
                        strWork = strFieldDatas(intTo)

                        ' Only pieces that start or end with the quote mark take this branch; a
                        ' quote in the middle of a piece is plain text.
                        If strWork.IndexOf(chrQuotationMark) = 0 OrElse (strWork.LastIndexOf(chrQuotationMark) = strWork.Length - 1 AndAlso _
                            strWork.LastIndexOf(chrQuotationMark) > -1) Then

                            ' A piece quoted at both ends is a whole value outside a run; inside a
                            ' run it is just more text, and its quotes stay in place.
                            If strWork.IndexOf(chrQuotationMark) = 0 AndAlso strWork.LastIndexOf(chrQuotationMark) = strWork.Length - 1 Then
                                If intCheck = 0 Then
                                    strRes(intX1, intY1) = strWork.Trim(chrQuotationMark)
                                Else
                                    strJoinValue = strJoinValue & strLines(intFrom).Chars(intPos - 1) & strWork
                                End If
                            ElseIf intCheck = 0 AndAlso strWork.LastIndexOf(chrQuotationMark) = strWork.Length - 1 AndAlso _
                                strWork.LastIndexOf(chrQuotationMark) > -1 Then
                                ' Outside a run, a piece that only ends with a quote is stored
                                ' with the trailing quote trimmed.
                                strRes(intX1, intY1) = strJoinValue & strWork.Trim(chrQuotationMark)

                            Else
                                '引用符の開始・終了を切り替える
                                intCheck = Not intCheck
                                ' With comma and double quote, a,"x,y",b splits into a, "x, y" and
                                ' b. The piece "x opens a run with strJoinValue x. Then y" closes
                                ' it; intPos is 5 at that point, so Chars(4) restores the comma
                                ' and column 1 gets x,y, while a and b land in columns 0 and 2.
                                If intCheck = -1 Then
                                    strJoinValue = strWork.Trim(chrQuotationMark)
                                Else
                                    strRes(intX1, intY1) = strJoinValue & strLines(intFrom).Chars(intPos - 1) & strWork.Trim(chrQuotationMark)
                                End If
                            End If
                        Else
                            ' A piece with no quote at either end is a value of its own outside a
                            ' run, or is appended after its delimiter inside one.
                            If intCheck = 0 Then
                                strRes(intX1, intY1) = strWork
                            Else
                                strJoinValue = strJoinValue & strLines(intFrom).Chars(intPos - 1) & strWork
                            End If
                        End If

                        ' The column advances only when a value is complete, so all pieces of one
                        ' quoted run share a single cell.
                        If intCheck = 0 Then
                            intX1 += 1
                        End If

                        '行末で引用符が閉じていない場合は結合データを格納する
                        If intTo = strFieldDatas.Length - 1 AndAlso intCheck = -1 Then
                            ' An open run at the end of a line is stored as it stands and closed,
                            ' so quoted values never continue onto the next line here, and the row
                            ' always advances below.
                            strRes(intX1, intY1) = strJoinValue
                            intCheck = 0
                            intX1 += 1
                        End If
                        intPos += strWork.Length + 1
                    Next intTo

                    'パース後データの初期化
                    strJoinValue = ""
                    ' intXMax records the widest row after joining and becomes the final column
                    ' count.
                    If intXMax < intX1 Then intXMax = intX1
                    'チェック中でなければX軸をリセットする
                    If intCheck = 0 Then
                        intY1 += 1
                        intX1 = 0
                    End If
                Next intFrom

                '行数に合わせる
                strResult = strRes
                ' ReDim without Preserve allocates a fresh, empty (intXMax, intY1) array; the loop
                ' below copies each cell over from strRes.
                ReDim strResult(intXMax - 1, intY1 - 1)


                'データのパース
                '改行・タブ等の制御文字を取り除く
                'スペースは残しておかないとFieldが固定できない
                strFieldData = ""
                For intFrom = 0 To intY1 - 1
                    For intTo = 0 To intXMax - 1
                        'まず、現在対象となっているデータを取得する
                        strFieldData = strRes(intTo, intFrom)
                        'データがあれば制御文字をreplaceする
                        If Not String.IsNullOrEmpty(strFieldData) Then

                            ' Fields that are Nothing or empty are copied unchanged, so short rows
                            ' keep Nothing in their trailing cells.
                            strFieldData = strFieldData.Replace(vbCrLf, "")
                            strFieldData = strFieldData.Replace(vbCr, "")
                            strFieldData = strFieldData.Replace(vbLf, "")
                            strFieldData = strFieldData.Replace(vbTab, "")
                            strFieldData = strFieldData.Replace(vbBack, "")
                        End If

                        ' データを格納する
                        strResult(intTo, intFrom) = strFieldData
                    Next

                Next

                ' Trimはしてはいけない
                strDataArray = strResult

                Return True
            Catch ex As Exception
                ' Any exception here, including one raised out of FileToArray, leaves strDataArray
                ' Nothing and returns False.
                strDataArray = Nothing
                Return False
            End Try
        End Function
#End Region

#Region "内部参照関係メソッド・変数"
        '****************************************
        '* ""があるかを判定
        '* 戻り値 : True  あり
        '*          False なし
        '****************************************
        Private Shared Function isDoubleQuotationMark(ByVal strData As String, ByVal intPoint As Integer, ByVal chrQuotationMark As Char) As Boolean
            If chrQuotationMark = "" Then
                Return False
            End If

            ' Two characters from intPoint are needed; for the two-character string ab and
            ' intPoint 1, the length 2 is less than 3, so the result is False.
            If strData.Length < intPoint + 2 Then
                Return False
            End If

            ' True when the characters at intPoint and intPoint + 1 are both the quote mark, the
            ' doubled form of an escaped quote.
            If strData.Substring(intPoint, 2) = chrQuotationMark & chrQuotationMark Then
                Return True
            End If

            Return False
        End Function

        '****************************************
        '* " + 1文字があるかを判定
        '* 戻り値 : True  あり
        '*          False なし or 文字数足りない
        '****************************************
        Private Shared Function isDoubleQuotationMarkSingle(ByVal strData As String, ByVal intPoint As Integer, ByVal chrQuotationMark As Char) As Boolean
            If chrQuotationMark = "" Then
                Return False
            End If
            If strData.Length < intPoint + 2 Then
                Return False
            End If

            ' True for a quote mark followed by any other character; And evaluates both Substring
            ' calls, and the length check above keeps them in range.
            If strData.Substring(intPoint, 1) = chrQuotationMark And strData.Substring(intPoint + 1, 1) <> chrQuotationMark Then
                Return True
            End If

            Return False
        End Function

        '****************************************
        '* " + 区切り文字があるかを判定
        '* 戻り値 : True  あり
        '*          False なし or 文字数足りない
        '****************************************
        Private Shared Function isQuotationMarkAndDelimiter(ByVal strData As String, _
            ByVal intPoint As Integer, ByVal chrQuotationMark As Char, ByVal chrDelimiter() As Char) As Boolean
            If chrQuotationMark = "" Then
                Return False
            End If
            If strData.Length < intPoint + 2 Then
                Return False
            End If

            ' The second character is checked with isDelimiter, so any of the configured
            ' delimiters counts.
            If strData.Substring(intPoint, 1) = chrQuotationMark AndAlso _
               isDelimiter(strData.Substring(intPoint + 1, 1), chrDelimiter) Then
                Return True
            End If

            Return False
        End Function

        '****************************************
        '* " + 改行があるかを判定
        '* 戻り値 : True  あり
        '*          False なし or 文字数足りない
        '****************************************
        Private Shared Function isQuotationMarkAndCrLf(ByVal strData As String, ByVal intPoint As Integer, ByVal chrQuotationMark As Char) As Boolean
            If chrQuotationMark = "" Then
                Return False
            End If

            ' Three characters are needed because the pattern is the quote mark followed by the CR
            ' LF pair; a lone LF after the quote does not match.
            If strData.Length < intPoint + 3 Then
                Return False
            End If

            If strData.Substring(intPoint, 3) = chrQuotationMark & vbCrLf Then
                Return True
            End If

            Return False
        End Function

        '****************************************
        '* 区切り文字 + "があるかを判定
        '* 戻り値 : True  あり
        '*          False なし or 文字数足りない
        '****************************************
        Private Shared Function isDelimiterAndQuotationMark(ByVal strData As String, _
            ByVal intPoint As Integer, ByVal chrQuotationMark As Char, ByVal chrDelimiter() As Char) As Boolean

            If chrQuotationMark = "" Then
                Return False
            End If

            If strData.Length < intPoint + 2 Then
                Return False
            End If

            If isDelimiter(strData.Substring(intPoint, 1), chrDelimiter) AndAlso _
                strData.Substring(intPoint + 1, 1) = chrQuotationMark Then
                Return True
            End If

            Return False
        End Function

        '****************************************
        '* データCRLFがあるかを判定
        '* 戻り値 : True  あり
        '*          False なし or 文字数足りない
        '****************************************
        Private Shared Function isCrLf(ByVal strData As String, ByVal intPoint As Integer) As Boolean
            If strData.Length < intPoint + 2 Then
                Return False
            End If

            If strData.Substring(intPoint, 2) = vbCrLf Then
                Return True
            End If

            Return False
        End Function

        '****************************************
        '* データ区切りかを判定
        '* 戻り値 : True  区切り文字
        '*          False 区切り文字でない
        '****************************************
        Private Shared Function isDelimiter(ByVal strTarget As String, ByVal chrDelimiter() As Char) As Boolean
            Try
                If chrDelimiter Is Nothing Then
                    Return False
                End If

                ' strTarget matches only if it is a single character, since each delimiter is
                ' compared as a one-character string.
                For i As Integer = 0 To chrDelimiter.GetUpperBound(0)
                    If CStr(chrDelimiter(i)) = strTarget Then
                        Return True
                    End If
                Next

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

        '****************************************************************************
        '* メソッド名        FileToArray                                              *
        '* 機能              取得したファイルを Array に変換する                       *
        '*                                                                            *
        '* 引数 input        strFileName    ：読み込むファイル名                      *
        '* 引数 output       strDataArray(,)：読込データ返却用変数                    *
        '*   (1) 列                                                                   *
        '*   (2) 行                                                                   *
        '****************************************************************************
        Friend Shared Function FileToArray(ByVal strFileName As String, ByVal chrDelimiter() As Char, _
            ByVal chrQuotationMark As Char, ByRef strDataArray As String(,)) As Boolean
            Dim blnRet As Boolean = False
            ' The temporary copy is made before any Try, so a missing or unreadable source throws
            ' to the caller; every path after this point deletes the copy.
            Dim strTempFile As String = CreateTempFile(strFileName)
            Dim enc As Encoding
            '--------------------------------------------------------------------------
            '   一時ファイルから読み込み
            '--------------------------------------------------------------------------
            Dim fs As FileStream = Nothing
            enc = Nothing
            Try

                fs = New FileStream(strTempFile, FileMode.Open, FileAccess.Read)
                ' The whole copy is read into memory for encoding detection; a zero-byte file
                ' gives an empty array, and a length beyond Integer range fails in CInt and lands
                ' in the Catch.
                Dim bytes(0 To CInt(fs.Length - 1)) As Byte
                Dim byt(0 To CInt(fs.Length - 1)) As Byte

                fs.Read(bytes, 0, bytes.Length)
                fs.Close()
                fs = Nothing

                ' GetCode returns Nothing when it cannot decide, and the system default ANSI
                ' encoding is then used for parsing.
                enc = GetCode(bytes)
                If enc Is Nothing Then
                    enc = Encoding.Default
                End If

            Catch ex As Exception
                ' When reading for detection fails, the copy is removed here and False is
                ' returned; the Finally below only closes the stream if it is still open.
                If Not (fs Is Nothing) Then fs.Close()
                If File.Exists(strTempFile) Then
                    File.Delete(strTempFile)
                End If
                Return blnRet
            Finally
                If Not (fs Is Nothing) Then
                    '念のため、明示的にファイルのクローズを実行
                    fs.Close()
                    fs = Nothing
                End If
            End Try

            Try
                Dim intField As Integer                     '項目インデックス
                Dim intLineX As Integer                     '列インデックス
                Dim intLineY As Integer                     '行インデックス
                Dim intLineCount As Integer                 '行数
                Dim strTempArray As String(,)               '一時データ配列
                Dim strFieldsData As String()               '1行データ
                Dim strDelimiter As String()
                Dim intChar As Integer
                Try
                    strTempArray = Nothing
                    strDelimiter = Nothing

                    ' 区切り文字をデリミタとして取得する
                    ReDim strDelimiter(0 To chrDelimiter.Length - 1)
                    'タブ区切りの場合はTextFieldParserが
                    'タブ区切りとして認識するように、必ずタブをセットする必要が
                    'ある
                    For intChar = 0 To chrDelimiter.Length - 1
                        If chrDelimiter(intChar).Equals(ControlChars.Tab) = True Then
                            strDelimiter(intChar) = vbTab
                        Else
                            strDelimiter(intChar) = CStr(chrDelimiter(intChar))
                        End If
                    Next

                    '初期化
                    intField = 0
                    intLineCount = 0
                    intLineY = 0
                    intLineX = 0

                    '--------------------------------------------------------------------------
                    '   項目の最大数を調査
                    '--------------------------------------------------------------------------
                    Using objTextFieldParse2 As TextFieldParser = New TextFieldParser(strTempFile, enc)

                        objTextFieldParse2.TextFieldType = FieldType.Delimited
                        objTextFieldParse2.SetDelimiters(strDelimiter)
                        ' TextFieldParser treats fields as quote-enclosed by default; this is
                        ' switched off for any quote mark other than the double quote, so such
                        ' marks stay in the data as ordinary characters.
                        If Not (chrQuotationMark.ToString.Equals("""")) Then
                            objTextFieldParse2.HasFieldsEnclosedInQuotes = False
                        End If
                        ' TrimWhiteSpace is turned off so leading and trailing spaces survive, in
                        ' line with the no-trim rule of the fallback parser.
                        objTextFieldParse2.TrimWhiteSpace = False

                        ' The first pass only measures: intLineCount counts the rows ReadFields
                        ' returns and intField keeps the largest field count, while blank lines,
                        ' which TextFieldParser skips, add no rows.
                        While Not objTextFieldParse2.EndOfData
                            ' 1行分のデータを取得
                            strFieldsData = objTextFieldParse2.ReadFields

                            ' 行数をカウント
                            intLineCount += 1

                            ' 項目の最大数を調べる
                            If intField < strFieldsData.Length Then
                                intField = strFieldsData.Length
                            End If
                        End While
                    End Using

                    '--------------------------------------------------------------------------
                    '   データの取込み
                    '--------------------------------------------------------------------------
                    ReDim Preserve strTempArray(0 To intField - 1, 0 To intLineCount - 1)

                    ' The second pass uses a new parser to fill strTempArray(field, row), and it
                    ' needs the same settings as the first so the counts match the array size. For
                    ' rows a,b,c and d the array is 3 by 2, and cells (1,1) and (2,1) stay
                    ' Nothing.
                    Using objTextFieldParse3 As TextFieldParser = New TextFieldParser(strTempFile, enc)
                        objTextFieldParse3.TextFieldType = FieldType.Delimited
                        objTextFieldParse3.SetDelimiters(strDelimiter)

                        If Not (chrQuotationMark.ToString.Equals("""")) Then
                            objTextFieldParse3.HasFieldsEnclosedInQuotes = False
                        End If
                        objTextFieldParse3.TrimWhiteSpace = False
                        While Not objTextFieldParse3.EndOfData
                            ' 1行分のデータを取得
                            strFieldsData = objTextFieldParse3.ReadFields

                            ' 行数をカウント
                            intLineY += 1
                            ' intLineY is incremented before the row is stored, hence the row
                            ' index intLineY - 1.
                            intLineX = 0
                            For Each strLineX As String In strFieldsData
                                ' 制御文字を取り除く
                                strLineX = strLineX.Replace(vbCrLf, "")
                                strLineX = strLineX.Replace(vbCr, "")
                                strLineX = strLineX.Replace(vbLf, "")
                                strLineX = strLineX.Replace(vbTab, "")
                                strLineX = strLineX.Replace(vbBack, "")

                                ' Removing CR and LF also flattens a quoted field that
                                ' TextFieldParser read across several lines into one value.
                                strTempArray(intLineX, intLineY - 1) = strLineX
                                intLineX += 1
                            Next
                        End While
                    End Using
                    strDataArray = strTempArray
                    blnRet = True


                Catch ex As Exception

                    ' A parse error, such as a MalformedLineException from ReadFields, leaves
                    ' strDataArray Nothing and returns False; the Finally still deletes the copy.
                    strDataArray = Nothing
                    blnRet = False
                End Try
            Finally
                ' 作成した一時ファイルの削除を行う
                If File.Exists(strTempFile) Then
                    File.Delete(strTempFile)
                End If
            End Try
            '--------------------------------------------------------------------------
            '   終了処理
            '--------------------------------------------------------------------------
            Return blnRet
        End Function
#Region "                文字コード取得関係"
        ''' <summary>
        ''' Path.GetTempFileName creates an empty file with a unique name; it is deleted so that
        ''' File.Copy, which does not overwrite, can create the copy under that name. The caller
        ''' owns the returned file and must delete it.
        ''' </summary>
        Friend Shared Function CreateTempFile(ByVal strFileName As String) As String
            '一時ファイルにコピー
            Dim strTempFile As String = Path.GetTempFileName
            'ファイル名を確定して作成してしまう
            File.Delete(strTempFile)
            File.Copy(strFileName, strTempFile)
            Return strTempFile
        End Function

        '*******************************************************************************************
        '* 機能
        '*   渡されたバイト配列から何の文字コードなのかを判定する。
        '* 戻り値
        '*   判定した文字コード
        '*****************************************************************************************
        Friend Shared Function GetCode(ByVal byts As Byte()) As Encoding
            ' Guesses the encoding by counting byte patterns in separate passes over the whole
            ' array: control bytes first, then escape sequences, then two-byte and three-byte
            ' patterns for the cSj, cEuc and cUtf8 counters. The counter that is strictly highest
            ' wins; an empty array or a tie returns Nothing.
            Dim cAsc As Integer = 0             'ASCII
            Dim cSj As Integer = 0              'SJIS
            Dim cEuc As Integer = 0             'EUC
            Dim cUtf8 As Integer = 0            'UTF8
            Dim sByt1 As Byte        'ひとつめのバイト
            Dim sByt2 As Byte        'ダブルバイトチェック用
            Dim intAscCnt As Integer
            Dim intByteLen As Integer = byts.Length
            'ファイルの長さ分ループ・・・長いと時間かかるけどこの場合調べちゃうようです。
            For intAscCnt = 0 To intByteLen - 1
                'バイナリファイルだったらnothingを返す
                If byts(intAscCnt) <= CInt(&H6S) OrElse byts(intAscCnt) = CInt(&H7FS) OrElse _
                   byts(intAscCnt) = CInt(&HFFS) Then
                    ' Any byte at or below &H06, or equal to &H7F or &HFF, counts in cAsc, and a
                    ' nonzero cAsc ends detection right after this loop.
                    cAsc += 1
                    If intByteLen - 1 > intAscCnt Then
                        ' A zero byte that is not the last byte and follows a byte at or below
                        ' &H7F counts in cSj here. For the bytes 41, 00, 42, 00 the first zero
                        ' counts and the last does not, so Encoding.Unicode is returned.
                        If byts(intAscCnt) = 0 AndAlso intAscCnt > 0 AndAlso byts(intAscCnt - 1) <= CInt(&H7FS) Then
                            cSj += 1
                        End If
                    End If
                End If
            Next
            ' cSj is reused: at this point it holds only the zero-byte count above, and the passes
            ' below run only when cAsc stayed 0.
            If cAsc > 0 Then
                If cSj > 0 Then
                    Return Encoding.Unicode
                Else
                    Return Nothing
                End If
            End If

            For intAscCnt = 0 To intByteLen - 2
                sByt1 = byts(intAscCnt)
                sByt2 = byts(intAscCnt + 1)

                'JIS用 1999/1/21
                If sByt1 = &H1BS Then
                    ' After byte &H1B, a following byte of &H80 or more returns ASCII, and each
                    ' listed escape sequence returns code page 50220 at once, before any counting;
                    ' the length tests keep the look-ahead indexes inside the array.
                    If sByt2 >= &H80 Then
                        Return Encoding.ASCII
                    ElseIf intByteLen - 2 > intAscCnt AndAlso sByt2 = &H24S AndAlso _
                        byts(intAscCnt + 2) = &H40S Then
                        Return Encoding.GetEncoding(50220)
                    ElseIf intByteLen - 2 > intAscCnt AndAlso sByt2 = &H24S AndAlso _
                        byts(intAscCnt + 2) = &H42S Then
                        Return Encoding.GetEncoding(50220)
                    ElseIf intByteLen - 5 > intAscCnt AndAlso sByt2 = &H26S AndAlso _
                        byts(intAscCnt + 2) = &H40S AndAlso byts(intAscCnt + 3) = &H1BS AndAlso _
                        byts(intAscCnt + 4) = &H24S AndAlso byts(intAscCnt + 5) = &H42S Then
                        Return Encoding.GetEncoding(50220)
                    ElseIf intByteLen - 3 > intAscCnt AndAlso sByt2 = &H24S AndAlso _
                        byts(intAscCnt + 2) = &H28S AndAlso byts(intAscCnt + 3) = &H44S Then
                        Return Encoding.GetEncoding(50220)
                    ElseIf intByteLen - 2 > intAscCnt AndAlso sByt2 = &H28S AndAlso _
                        (byts(intAscCnt + 2) = &H42S OrElse byts(intAscCnt + 2) = &H4AS) Then
                        Return Encoding.GetEncoding(50220)
                    ElseIf intByteLen - 2 > intAscCnt AndAlso sByt2 = &H28S AndAlso _
                        byts(intAscCnt + 2) = &H49S Then
                        Return Encoding.GetEncoding(50220)
                    End If
                End If
            Next
            For intAscCnt = 0 To intByteLen - 2
                sByt1 = byts(intAscCnt)
                sByt2 = byts(intAscCnt + 1)

                ' A lead byte in &H81 to &H9F or &HE0 to &HFC followed by a trail byte in &H40 to
                ' &H7E or &H80 to &HFC adds 2 to cSj and skips the trail byte, so a pair is never
                ' counted twice.
                If (&H81S <= sByt1 AndAlso sByt1 <= &H9FS) OrElse _
                   (&HE0S <= sByt1 AndAlso sByt1 <= &HFCS) Then

                    If (&H40S <= sByt2 AndAlso sByt2 <= &H7ES) OrElse _
                       (&H80S <= sByt2 AndAlso sByt2 <= &HFCS) Then

                        cSj += 2
                        intAscCnt += 1
                    End If
                End If
            Next

            For intAscCnt = 0 To intByteLen - 2
                sByt1 = byts(intAscCnt)
                sByt2 = byts(intAscCnt + 1)
                ' Counting for cEuc: a pair with both bytes in &HA1 to &HFE, or &H8E followed by
                ' &HA1 to &HDF, adds 2; &H8F followed by two bytes in &HA1 to &HFE adds 3, and the
                ' index skips the bytes it used.
                If (&HA1S <= sByt1 AndAlso sByt1 <= &HFES) AndAlso (&HA1S <= sByt2 AndAlso sByt2 <= &HFES) Then
                    cEuc += 2
                    intAscCnt += 1
                ElseIf sByt1 = &H8ES AndAlso (&HA1S <= sByt2 AndAlso sByt2 <= &HDFS) Then
                    cEuc += 2
                    intAscCnt += 1
                ElseIf intByteLen - 2 > intAscCnt AndAlso sByt1 = &H8FS AndAlso (&HA1S <= sByt2 AndAlso sByt2 <= &HFES) AndAlso _
                        (&HA1S <= byts(intAscCnt + 2) AndAlso byts(intAscCnt + 2) <= &HFES) Then
                    '2002/4/25
                    '３バイト文字を考慮
                    cEuc += 3
                    intAscCnt += 2
                End If
            Next

            For intAscCnt = 0 To intByteLen - 2
                sByt1 = byts(intAscCnt)
                sByt2 = byts(intAscCnt + 1)

                ' Counting for cUtf8: a lead byte &HC0 to &HDF with one continuation byte in &H80
                ' to &HBF adds 2, and a lead byte &HE0 to &HEF with two continuation bytes adds 3;
                ' four-byte patterns are not counted.
                If (&HC0S <= sByt1 AndAlso sByt1 <= &HDFS) AndAlso (&H80S <= sByt2 AndAlso sByt2 <= &HBFS) Then
                    cUtf8 += 2
                    intAscCnt += 1
                ElseIf intByteLen - 2 > intAscCnt AndAlso _
                      (&HE0S <= sByt1 AndAlso sByt1 <= &HEFS) AndAlso _
                      (&H80S <= sByt2 AndAlso sByt2 <= &HBFS) AndAlso _
                      (&H80S <= byts(intAscCnt + 2) AndAlso byts(intAscCnt + 2) <= &HBFS) Then

                    cUtf8 += 3
                    intAscCnt += 2
                End If
            Next

            ' For the three bytes E3 81 82, cSj is 2 (E3 and 81 read as a pair), cEuc is 0 and
            ' cUtf8 is 3, so UTF8 is returned; pure ASCII leaves all three at 0 and returns
            ' Nothing.
            If cEuc > cSj AndAlso cEuc > cUtf8 Then
                Return Encoding.GetEncoding(51932)
            ElseIf cSj > cEuc AndAlso cSj > cUtf8 Then
                Return Encoding.GetEncoding(932)
            ElseIf cUtf8 > cEuc AndAlso cUtf8 > cSj Then
                Return Encoding.UTF8
            Else
                Return Nothing
            End If
        End Function


#End Region


    End Class
End Namespace
