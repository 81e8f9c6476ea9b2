' Converts an array of text lines into a two-dimensional string array: one row per search item and
' one column per record, with records separated by lines that contain the delimiter character.
' ToArray fills the current column from lines of the form "Name: value". At each delimiter line it
' asks chkLastEditDataArray whether the column is complete. A complete column is kept and a new
' one is opened; an incomplete one is blanked and reused. Delimiter must be set before ToArray is
' called, because it supplies the character code given to Chr.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility.SearchItem
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility.SearchItem.Info

Namespace Utility
    Friend Class StructuredText

#Region " Members "

#Region " Definitions "

        '項目定義（固定）
        Public Const ITEM_NAME_INTERNET As String = "InternetAddress"
        Public Const ITEM_NAME_EMAIL As String = "MailAddress"
        Public Const ITEM_NAME_LASTNAME As String = "LastName"
        Public Const ITEM_NAME_FIRSTNAME As String = "FirstName"
        Public Const ITEM_NAME_OFFICEFAXNO As String = "OfficeFAXPhoneNumber"
        Public Const ITEM_NAME_HOMEFAXNO As String = "HomeFAXPhoneNumber"
        Public Const ITEM_NAME_ORGANIZATION As String = "OU"
        Public Const ITEM_NAME_DEPARTMENT As String = "Department"
        Public Const ITEM_NAME_TYPE As String = "Type"

#End Region

#Region " Variables "

        'デリミタ
        Private myDelimiter As Integer

#End Region

#End Region

#Region " Constructor "

#End Region

#Region " Properties "

        ''' <summary>
        ''' デリミタプロパティ
        ''' </summary>
        ''' <value>文字データ[Integer]</value>
        ''' <returns>文字データ[Integer]</returns>
        ''' <remarks>Set処理]定義されたデリミタを設定します。</remarks>
        Friend Property Delimiter() As Integer
            Get
                'デリミタ返却
                Return Me.myDelimiter
            End Get
            Set(ByVal Value As Integer)
                'デリミタ設定
                myDelimiter = Value
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' 構造化テキストを配列に変換するメソッド
        ''' </summary>
        ''' <param name="strStructuredText">構造化テキスト</param>
        ''' <param name="objSearchItemDataCollection">検索項目オブジェクトコレクション</param>
        ''' <param name="strDataArry">検索項目データ配列（返却値）</param>
        ''' <returns>処理結果
        '''                   0:正常
        '''                   1:期待するデータなし(パターンの不一致)
        '''                   9:例外の発生
        ''' </returns>
        ''' <remarks>戻り値は,
        ''' 単一の構造化テキストの場合,
        ''' Dim strDataArry(n,0) as Stringとなります。
        ''' 複数の構造化テキストの場合,
        ''' Dim strDataArry(n,m) as Stringとなります。
        ''' </remarks>
        Friend Function ToArray(ByVal strStructuredText As String(), _
                                ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                                ByRef strDataArry As String(,)) As Integer

            Dim intCountX As Integer    	  ' カウンタ(X)
            Dim intCountY As Integer          ' カウンタ(Y)
            Dim blnLast As Boolean            ' "Last"フラグ
            Dim intCountEmpty As Integer      ' 空行カウンタ

            ' Any exception, such as a Nothing line, a Nothing collection or an invalid character
            ' code, ends in the Catch block with result 9.
            Try
                '取得データ[構造化テキスト]がNothingの場合
                If strStructuredText Is Nothing Then
                    strDataArry = Nothing
                    Return 9
                End If

                '"Last"項目があるかチェック
                blnLast = False
                ' The first pass only checks that at least one delimiter line exists. Data lines
                ' before the first delimiter go into column 0.
                For intCountY = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(intCountY).IndexOf(Chr(myDelimiter)) >= 0 Then 'デリミタ判定
                        blnLast = True
                        Exit For
                    End If
                Next

                'データが1件もない場合
                If blnLast = False Then
                    ' Input with no delimiter line gets 9, the same code as an exception, not 1.
                    strDataArry = Nothing
                    Return 9
                End If

                ' Cells start as Nothing. VB string comparison treats Nothing as equal to "", so
                ' unfilled cells count as empty.
                strDataArry = New String(objSearchItemDataCollection.Count - 1, 0) {}

                '取得データ[構造化テキスト]が複数の場合
                For intCountY = 0 To strStructuredText.GetUpperBound(0)

                    'デリミタ判定
                    If strStructuredText(intCountY).IndexOf(Chr(myDelimiter)) >= 0 Then

                        '最後のデータか調べる
                        If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) = True Then

                            'データ配列を拡張

                            ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)

                        Else
                            '空行の作成
                            For intCountEmpty = 0 To strDataArry.GetUpperBound(0)
                                ' The partial record is discarded by blanking its column, which is
                                ' then filled again by the next record's lines.
                                strDataArry(intCountEmpty, strDataArry.GetUpperBound(1)) = ""
                            Next

                        End If
                    Else

                        'データ格納
                        For intCountX = 0 To objSearchItemDataCollection.Count - 1
                            ' This is a case-insensitive prefix test for the item name followed by
                            ' a colon. If several lines match the same item within one record, the
                            ' last one wins.
                            If strStructuredText(intCountY).ToUpper.IndexOf(New String((objSearchItemDataCollection.Item(intCountX).ItemName & ":").ToUpper.ToCharArray)) = 0 Then
                                ' The value is everything after the first colon, trimmed, so
                                ' "lastname:  X " stores "X".
                                strDataArry(intCountX, strDataArry.GetUpperBound(1)) = strStructuredText(intCountY).Substring(strStructuredText(intCountY).IndexOf(":"c) + 1).Trim
                            End If
                        Next

                    End If

                Next

                '最後の項目が空行の場合
                If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) = False Then

                    'データ配列を縮小
                    If strDataArry.GetUpperBound(1) = 0 Then
                        ' If the only column is incomplete, no record survives and the result
                        ' becomes Nothing.
                        strDataArry = Nothing

                    Else
                        ' The trailing incomplete column is dropped. ReDim Preserve may change
                        ' only this last dimension.
                        ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) - 1)

                    End If
                End If

                ' Result 1 means delimiters were present but no record was complete. With an empty
                ' collection this is always the outcome.
                If strDataArry Is Nothing Then
                    Return 1

                Else
                    Return 0

                End If

            Catch ex As Exception

                ' The output is reset so callers never see a half-built array when 9 is returned.
                strDataArry = Nothing
                Return 9

            End Try

        End Function

        ''' <summary>
        ''' データ配列の最後の項目が"null"のみかどうか調べるメソッド
        ''' </summary>
        ''' <param name="objSearchItemDataCollection">検索項目オブジェクトコレクション</param>
        ''' <param name="strDataArry">検索項目データ配列</param>
        ''' <remarks>読み込み、書き込み共用</remarks>
        Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                                              ByRef strDataArry As String(,)) As Boolean
            '========================================================================================
            '機能       : データ配列の最後の項目が"null"のみかどうか調べる
            '返り値     : 0　"null"のみでない
            '　　　　   : -1　"null"のみ
            '機能説明　 : データ配列の最後の項目が"null"のみかどうか調べる
            '　　　　   : "null"がある場合"empty"
            '　　　　   : "null"がない場合"値があるのでnot empty"
            '　　　　   : 上記でも"値がない場合は"empty"とする
            '========================================================================================

            Dim blnData As Boolean    '項目のデータがあるかないかの定数
            ' This flag is set when an item not allowed to be empty has an empty cell.
            Dim blnNull As Boolean    '項目に"null"の定数
            Dim intCount  As Integer        'カウンタ

            blnNull = False
            ' This flag stays True only while every cell in the column is empty.
            blnData = True

            For intCount = 0 To objSearchItemDataCollection.Count - 1

                ' Only the last column is inspected, because it is the record currently being
                ' built.
                If strDataArry(intCount, strDataArry.GetUpperBound(1)) = "" Then
                    If objSearchItemDataCollection.Item(intCount).NULL = False Then
                        '"null"項目なし
                        blnNull = True
                    End If
                Else
                    '値あり
                    blnData = False

                End If

            Next

            'データがある場合、またはデータも"null"もない場合、空行ではない
            If blnNull = True Or blnData = True Then
                ' Example: items A (may be empty) and B (required). The column ("x", "") is
                ' complete. The columns ("", "y") and ("", "") are not: the first has a required
                ' empty cell and the second has no value at all.
                Return False
            Else
                ' At least one value is present and every empty cell belongs to an item that may
                ' be empty.
                Return True
            End If

        End Function

#End Region

    End Class

End Namespace
