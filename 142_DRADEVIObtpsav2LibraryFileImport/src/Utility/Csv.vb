' Parses delimited text with quoted fields into a two-dimensional string array indexed (column,
' row). ToArray makes two passes with the same state machine. The first pass only counts
' delimiters and CR+LF pairs to size the array; the second appends each character to its cell. It
' then drops trailing empty rows and strips a pair of quote marks that still wraps a whole cell.
' Each helper tests a short pattern at one position and returns False when too few characters
' remain, so Substring never reads past the end.
Namespace Utility
Friend Class Csv

#Region " 定数 "        '################################################################################
    '   定数定義                                                                                        '
    '################################################################################


#End Region

#Region " コンストラクタ "        '################################################################################
    '   コンストラクタ                                                                                      '
    '################################################################################


#End Region

#Region " メソッド "        '################################################################################
    '   メソッド                                                                                        '
    '################################################################################
    '********************************************************************************
    ' CSV=⇒配列  カンマ区切りダブルクォーテーション対応
    '   説明:
    '       CSVデータを配列に変換します
    '   注意:
    '       文字の最大値は2の31乗です
    '
    '   　引数:
    '       strCsvData        : （IN ）CSVデータ
    '       chrDelimiter      : （IN ）デリミタ
    '       chrQuotationMark  : （IN ）区切りマーク
    '       strDataArray      : （OUT）文字列（配列）
    '   戻り値:
    '              True       : 成功
    '              False      : 失敗
    '**********************************************
    Friend Shared Function ToArray(ByVal strCsvData As String, _
                                   ByVal chrDelimiter As Char(), _
                                   ByVal chrQuotationMark As Char, _
                                   ByRef strDataArray As String(,)) As Boolean
        ' blnSkip makes the loop ignore the next character. It is used for the second of a doubled
        ' quote, the quote right after a delimiter, and the LF of CR+LF. blnQuotationMark is True
        ' inside a quoted field, where delimiters are plain text.
        Dim blnSkip As Boolean
        Dim blnQuotationMark As Boolean
        ' intTmpColumn and intTmpLine count during the sizing pass. intColumn and intLine are the
        ' write position in the filling pass and must stay within the sized bounds.
        Dim intColumn As Integer
        Dim intTmpColumn As Integer
        Dim intMaxColumn As Integer
        Dim intTmpLine As Integer
        Dim intLine As Integer
        Dim i As Integer
        Dim j As Integer

        ' Any exception ends in the Catch, which sets strDataArray to Nothing and returns False.
        ' That includes a Nothing strCsvData or a write past the sized bounds.
        Try
            '   最大データ数を取得する
            For i = 0 To strCsvData.Length - 1
                ' Sizing pass: it must make exactly the same state changes as the filling pass,
                ' because the array bounds come from the counts made here.
                If blnSkip = True Then
                    '   文字スキップ
                    blnSkip = False
                ElseIf blnQuotationMark = True Then
                    '   区切りマーク内
                    If Csv.isDoubleQuotationMark(strCsvData, i, chrQuotationMark) = True Then
                        '   ２個続く区切りマーク
                        blnSkip = True
                    ElseIf Csv.isQuotationMarkAndDelimiter(strCsvData, i, chrQuotationMark, chrDelimiter) = True Then
                        '   区切りマーク＋デリミタ文字
                        blnQuotationMark = False
                    ElseIf Csv.isQuotationMarkAndCrLf(strCsvData, i, chrQuotationMark) = True Then
                        '   改行を含む区切りマーク
                        blnQuotationMark = False
                    End If
                Else
                    '   区切りマーク外
                    If Csv.isDelimiter(strCsvData.Substring(i, 1), chrDelimiter) Then
                        'デリミタ文字
                        intTmpColumn += 1
                        ' A quote right after a delimiter opens a quoted field. The quote itself
                        ' is consumed through blnSkip, so it is never counted or stored.
                        If Csv.isDelimiterAndQuotationMark(strCsvData, i, chrQuotationMark, chrDelimiter) = True Then
                            '   区切りマーク開始
                            blnSkip = True
                            blnQuotationMark = True
                        End If
                    ElseIf Csv.isCrLf(strCsvData, i) = True Then
                        'CR＋LF/CR/LF
                        If intMaxColumn < intTmpColumn Then
                            ' The widest row sets the column bound. Shorter rows leave their extra
                            ' cells as Nothing.
                            intMaxColumn = intTmpColumn
                        End If
                        intTmpLine += 1
                        intTmpColumn = 0
                        ' Only the two-character CR+LF ends a row, and its LF is skipped. A lone
                        ' CR or LF does not start a new row.
                        blnSkip = True
                    ElseIf Csv.isDoubleQuotationMarkSingle(strCsvData, i, chrQuotationMark) = True Then
                        '   区切りマーク開始
                        blnQuotationMark = True
                    End If
                End If
            Next

            ' The last row has no CR+LF after it, so its column count is checked here.
            If intMaxColumn < intTmpColumn Then
                intMaxColumn = intTmpColumn
            End If

            ' Both bounds are upper indices. So there is one more column than the largest
            ' delimiter count and one more row than CR+LF pairs. For example, "a,b" CR+LF "c"
            ' gives bounds (1, 1): (0,0)=a, (1,0)=b, (0,1)=c, and (1,1) stays Nothing. Empty input
            ' gives one Nothing cell and True.
            ReDim strDataArray(intMaxColumn, intTmpLine)
            blnSkip = False
            blnQuotationMark = False

            '   データ取得
            For i = 0 To strCsvData.Length - 1
                ' Filling pass: cells start as Nothing and are built with +=. VB concatenation
                ' treats Nothing as an empty string.
                If blnSkip = True Then
                    '   文字スキップ
                    blnSkip = False
                ElseIf blnQuotationMark = True Then
                    '   区切りマーク内判定
                    If Csv.isDoubleQuotationMark(strCsvData, i, chrQuotationMark) = True Then
                        '   ２個続く区切りマーク
                        strDataArray(intColumn, intLine) += strCsvData.Substring(i, 1)
                        ' Two quote marks in a row inside a quoted field store a single quote. The
                        ' first is appended here and the second is skipped.
                        blnSkip = True
                    ElseIf Csv.isQuotationMarkAndDelimiter(strCsvData, i, chrQuotationMark, chrDelimiter) = True Then
                        '   区切りマーク＋デリミタ文字
                        blnQuotationMark = False
                    ElseIf Csv.isQuotationMarkAndCrLf(strCsvData, i, chrQuotationMark) = True Then
                        '   改行を含む区切りマーク
                        blnQuotationMark = False
                    ElseIf i = strCsvData.Length - 1 AndAlso strCsvData.Substring(i, 1) = chrQuotationMark Then
                        '   終端の区切りマーク
                        blnQuotationMark = False
                    Else
                        ' Any other character inside quotes is field text, including a delimiter
                        ' or a CR+LF with no quote before it. A closing quote is dropped when a
                        ' delimiter or CR+LF follows it or when it is the last character of the
                        ' data.
                        strDataArray(intColumn, intLine) += strCsvData.Substring(i, 1)
                    End If
                Else
                    '   区切りマーク外判定
                    If Csv.isDelimiter(strCsvData.Substring(i, 1), chrDelimiter) Then
                        'デリミタ文字
                        intColumn += 1
                        If Csv.isDelimiterAndQuotationMark(strCsvData, i, chrQuotationMark, chrDelimiter) = True Then
                            '   区切りマーク開始
                            blnSkip = True
                            ' Entering quote mode here also drops the opening quote, which matches
                            ' the sizing pass.
                            blnQuotationMark = True
                        End If
                    ElseIf Csv.isCrLf(strCsvData, i) = True Then
                        'CR＋LF/CR/LF
                        intLine += 1
                        intColumn = 0
                        ' The column resets to 0 for the new row, and the LF after the CR is
                        ' skipped.
                        blnSkip = True
                    ElseIf Csv.isDoubleQuotationMarkSingle(strCsvData, i, chrQuotationMark) = True Then
                        '   区切りマーク開始
                        blnQuotationMark = True
                    Else
                        ' Any other character outside quotes is stored as text. That includes a
                        ' quote mark followed by a second quote mark, or a quote mark as the very
                        ' last character.
                        strDataArray(intColumn, intLine) += strCsvData.Substring(i, 1)
                    End If
                End If
            Next

            '   空白行を取り除く
            blnSkip = False
            ' Removes empty rows from the bottom up and stops at the first row with any text. Row
            ' 0 is always kept. For example, "a" CR+LF CR+LF sizes three rows, and rows 2 and 1
            ' are removed.
            For j = strDataArray.GetUpperBound(1) To 1 Step -1

                For i = 0 To strDataArray.GetUpperBound(0)
                    ' A Nothing cell compares equal to "" in VB, so cells that were never written
                    ' count as empty.
                    If Not strDataArray(i, j) = "" Then
                        blnSkip = True
                    End If
                Next

                If blnSkip Then
                    Exit For
                End If

                ' ReDim Preserve may change only the last dimension, which is the row index here.
                ' So rows are dropped while the column bound stays at intMaxColumn.
                ReDim Preserve strDataArray(intMaxColumn, j - 1)
            Next

            '   先頭と終端の文字を取り除く
            For j = 0 To strDataArray.GetUpperBound(1)
                ' A cell of two or more characters loses both ends when it starts with the quote
                ' mark and its next quote mark is its last character. So a cell reading "abc"
                ' becomes abc, while "a"b" is kept whole.
                For i = 0 To strDataArray.GetUpperBound(0)
                    If Not strDataArray(i, j) Is Nothing Then
                        If strDataArray(i, j).Length > 1 Then
                            If strDataArray(i, j).IndexOf(chrQuotationMark) = 0 Then
                                If strDataArray(i, j).IndexOf(chrQuotationMark, 1) = strDataArray(i, j).Length - 1 Then
                                    strDataArray(i, j) = strDataArray(i, j).Substring(1, strDataArray(i, j).Length - 2)
                                End If
                            End If
                        End If
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            strDataArray = Nothing
            Return False
        End Try
    End Function

#End Region

#Region " 内部メソッド "        '################################################################################
    '   内部メソッド                                                                                    '
    '################################################################################
    '********************************************************************************
    ' 区切りマークの２回連続⇒存在するか
    '   説明:
    '       文字から指定文字の２回連続が存在するか返す 
    '   　引数:
    '       strData        : （IN ）対象文字列
    '       intPoint       : （IN ）調査対象位置
    '       chrQuotationMark  : (IN ）区切りマーク
    '   戻り値:
    '              True        : “””
    '              False       : “”
    '**********************************************
    Private Shared Function isDoubleQuotationMark(ByVal strData As String, _
                                           ByVal intPoint As Integer, _
                                           ByVal chrQuotationMark As Char) As Boolean
        ' Needs two characters from intPoint, so it is False at the last character. Inside quotes,
        ' a final quote mark therefore falls through to the end-of-data check in the filling pass.
        If chrQuotationMark = "" Then
            Return False
        ElseIf strData.Length < intPoint + 2 Then
            '   文字数が合わない場合は終了
            Return False
        ElseIf strData.Substring(intPoint, 2) = chrQuotationMark & chrQuotationMark Then
            '   ２バイトが指定文字列と一致する場合
            Return True
        Else
            Return False
        End If
    End Function

    '********************************************************************************
    ' 区切りマークの１個のみ⇒存在するか
    '   説明:
    '       文字から指定文字の１個のみが存在するか返す 
    '   　引数:
    '       strData        : （IN ）対象文字列
    '       intPoint       : （IN ）調査対象位置
    '       chrQuotationMark  : (IN ）区切りマーク
    '   戻り値:
    '              True        : “””
    '              False       : “”
    '**********************************************
    Private Shared Function isDoubleQuotationMarkSingle(ByVal strData As String, _
                                                 ByVal intPoint As Integer, _
                                                 ByVal chrQuotationMark As Char) As Boolean
        ' True only for a quote mark followed by a different character. So a quote mark as the
        ' last character never opens a field. And evaluates both sides, which is harmless after
        ' the length check.
        If chrQuotationMark = "" Then
            Return False
        ElseIf strData.Length < intPoint + 2 Then
            '   文字数が合わない場合は終了
            Return False
        ElseIf strData.Substring(intPoint, 1) = chrQuotationMark And _
               strData.Substring(intPoint + 1, 1) <> chrQuotationMark Then
            Return True
        Else
            Return False
        End If
    End Function

    '********************************************************************************
    ' 区切りマークとデリミタの１回連続⇒存在するか
    '   説明:
    '       文字から指定文字の１回連続が存在するか返す 
    '　　　 バージョン 1.0.9.1 (2007/07/25) "
    '     区切り文字とデリミタに１＊は云わない
    '   　引数:
    '       strData          : （IN ）対象文字列
    '       intPoint         : （IN ）調査対象位置
    '       chrQuotationMark : (IN ）区切りマーク
    '       chrDelimiter     : (IN ）デリミタ
    '   戻り値:
    '              True        : “””
    '              False       : “”
    '**********************************************
    Private Shared Function isQuotationMarkAndDelimiter(ByVal strData As String, _
                                                      ByVal intPoint As Integer, _
                                                      ByVal chrQuotationMark As Char, _
                                                      ByVal chrDelimiter As Char()) As Boolean
        ' Closes a quoted field when the quote mark is followed by any delimiter character. The
        ' delimiter is handled on the next iteration, outside quotes, where it advances the
        ' column.
        If chrQuotationMark = "" Then
            Return False
        ElseIf strData.Length < intPoint + 2 Then
            '   文字数が合わない場合は終了
            Return False
        ElseIf strData.Substring(intPoint, 1) = chrQuotationMark _
            AndAlso (Csv.isDelimiter(strData.Substring(intPoint + 1, 1), chrDelimiter) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    '********************************************************************************
    ' 区切りマークとCRLFの１回連続⇒存在するか
    '   説明:
    '       文字から指定文字の１回連続が存在するか返す 
    '　　　 バージョン 1.0.9.1 (2007/07/25) "
    '     区切り文字とデリミタの１＊は云わない
    '   　引数:
    '       strData          : （IN ）対象文字列
    '       intPoint         : （IN ）調査対象位置
    '       chrQuotationMark : (IN ）区切りマーク
    '   戻り値:
    '              True        : “””
    '              False       : “”
    '**********************************************
    Private Shared Function isQuotationMarkAndCrLf(ByVal strData As String, _
                                             ByVal intPoint As Integer, _
                                             ByVal chrQuotationMark As Char) As Boolean
        ' Needs three characters: the quote mark, CR, then LF. A closing quote followed by a lone
        ' CR or LF does not match, and the field stays open.
        If chrQuotationMark = "" Then
            Return False
        ElseIf strData.Length < intPoint + 3 Then
            '   文字数が合わない場合は終了
            Return False
        ElseIf strData.Substring(intPoint, 3) = chrQuotationMark & vbCrLf Then
            Return True
        Else
            Return False
        End If
    End Function

    '********************************************************************************
    ' デリミタと区切りマークの１回連続⇒存在するか
    '   説明:
    '       文字から指定文字の１回連続が存在するか返す 
    '　　　 バージョン 1.0.9.1 (2007/07/25) "
    '     区切り文字とデリミタに１＊は云わない
    '   　引数:
    '       strData          : （IN ）対象文字列
    '       intPoint         : （IN ）調査対象位置
    '       chrQuotationMark : (IN ）区切りマーク
    '       chrDelimiter     : (IN ）デリミタ
    '   戻り値:
    '              True        : “””
    '              False       : “”
    '**********************************************
    Private Shared Function isDelimiterAndQuotationMark(ByVal strData As String, _
                                                    ByVal intPoint As Integer, _
                                                    ByVal chrQuotationMark As Char, _
                                                    ByVal chrDelimiter As Char()) As Boolean
        If chrQuotationMark = "" Then
            Return False
        ElseIf strData.Length < intPoint + 2 Then
            '   文字数が合わない場合は終了
            Return False
        ElseIf (Csv.isDelimiter(strData.Substring(intPoint, 1), chrDelimiter) = True) _
                AndAlso (strData.Substring(intPoint + 1, 1) = chrQuotationMark) Then
            Return True
        Else
            Return False
        End If
    End Function

    '********************************************************************************
    ' CR+LF存在するか
    '   説明: 
    '       文字からCR+LFが存在するか返す
    '   　引数:
    '       strData        : （IN ）対象文字列
    '       intPoint       : （IN ）調査対象位置
    '   戻り値:
    '              True        : “\r\n”
    '              False       : “”
    '**********************************************
    Private Shared Function isCrLf(ByVal strData As String, _
                            ByVal intPoint As Integer) As Boolean
        ' Matches only CR followed by LF at intPoint, and is False at the last character.
        If strData.Length < intPoint + 2 Then
            '   文字数が合わない場合は終了
            Return False
        ElseIf strData.Substring(intPoint, 2) = vbCrLf Then
            Return True
        Else
            Return False
        End If
    End Function

    '********************************************************************************
    ' デリミタ範囲内⇒存在するか
    '   説明:
    '       デリミタに含まれる文字か返す
    '   　引数:
    '       strTarget      : （IN ）対象文字列
    '       chrDelimiter   : (IN ）デリミタ
    '   戻り値:
    '              True        : “””
    '              False       : “”
    '**********************************************
    Private Shared Function isDelimiter(ByVal strTarget As String, _
                                        ByVal chrDelimiter As Char()) As Boolean
        Try
            ' A Nothing delimiter array matches nothing, so each row becomes a single column.
            If chrDelimiter Is Nothing Then
                Return False
            End If

            For i As Integer = 0 To chrDelimiter.GetUpperBound(0)
                ' Any character in the array counts as a delimiter. For example, both comma and
                ' tab split fields when the array holds both.
                If chrDelimiter(i) = strTarget Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
