' Turns lines of colon-labelled text into a two-dimensional array of records: each column is one
' record and each row is one item of a CSearchItemDataCollection. ToArray walks the lines once. A
' line containing the delimiter character closes the current record, and any other line that
' starts with an item name plus a colon fills that item's row in the current column.
' chkLastEditDataArray decides whether that column is worth keeping. Delimiter must be set before
' ToArray runs, because its integer is read as a character code through Chr.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility.SearchItem

Namespace Utility
    '---------------------------------------------------------------------------
    '　構造化テキスト関連ユーティリティクラス
    '
    '　〔適用範囲〕
    '　　インポートファイルのフォーマット=「SMTP」の時に使用する
    '---------------------------------------------------------------------------
    Friend Class StructuredText

        '--------------------------------------------------------------------------
        '   定数定義
        '--------------------------------------------------------------------------

        '項目名
        Friend Const ITEM_NAME_INTERNET As String = "InternetAddress"
        Friend Const ITEM_NAME_EMAIL As String = "MailAddress"
        Friend Const ITEM_NAME_LASTNAME As String = "LastName"
        Friend Const ITEM_NAME_FIRSTNAME As String = "FirstName"
        Friend Const ITEM_NAME_OFFICEFAXNO As String = "OfficeFAXPhoneNumber"
        Friend Const ITEM_NAME_HOMEFAXNO As String = "HomeFAXPhoneNumber"
        Friend Const ITEM_NAME_ORGANIZATION As String = "OU"
        Friend Const ITEM_NAME_DEPARTMENT As String = "Department"
        Friend Const ITEM_NAME_TYPE As String = "Type"

        '--------------------------------------------------------------------------
        '   メンバー変数
        '--------------------------------------------------------------------------
        Private myDelimiter As Integer    '区切り文字

        '--------------------------------------------------------------------------
        '   Friendプロパティ定義
        '--------------------------------------------------------------------------
        Friend Property Delimiter() As Integer
            Get
                Return myDelimiter
            End Get
            Set(ByVal Value As Integer)
                myDelimiter = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------

        '配列に変換
        Friend Function ToArray(ByVal strStructuredText() As String, ByVal objSearchItemDataCollection As CSearchItemDataCollection, ByRef strDataArry(,) As String) As Integer

            Dim intCount As Integer          '汎用インデックス
            Dim intIndexData As Integer      '汎用インデックス（データ行数）
            Dim intIndexItem As Integer      '汎用インデックス（項目行数）
            Dim blnFlgSpritChar As Boolean     '分割文字存在有無フラグ

            '縮退運転処理戻り値
            Const RETURN_NO_ERROR As Integer = 0          '正常
            Const RETURN_ERROR_UNMATCH As Integer = 1     '項目数不一致によるエラー終了
            Const RETURN_ERROR As Integer = 9             'エラー終了

            Try
                If strStructuredText Is Nothing Then
                    strDataArry = Nothing
                    Return RETURN_ERROR
                End If

                '区切り文字が存在するか確認
                blnFlgSpritChar = False
                For intIndexData = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(intIndexData).IndexOf(Chr(myDelimiter)) >= 0 Then
                        blnFlgSpritChar = True
                        Exit For
                    End If
                Next

                If blnFlgSpritChar = False Then
                    strDataArry = Nothing
                    Return RETURN_ERROR
                End If

                ' The last column is always the record being filled, starting with a single empty
                ' column.
                ReDim strDataArry(objSearchItemDataCollection.Count - 1, 0)
                For intIndexData = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(intIndexData).IndexOf(Chr(myDelimiter)) >= 0 Then
                        ' A complete record is kept by opening a new empty column after it. An
                        ' incomplete one is blanked and its column reused, so records lacking a
                        ' required item are dropped. For example, with LastName and MailAddress
                        ' both required, a record holding only LastName is wiped here and the next
                        ' record is written into the same column.
                        If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) = True Then
                            ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)
                        Else
                            For intIndexItem = 0 To strDataArry.GetUpperBound(0)
                                strDataArry(intIndexItem, strDataArry.GetUpperBound(1)) = ""
                            Next
                        End If
                    Else
                        '項目名候補にマッチするかどうか
                        For intCount = 0 To objSearchItemDataCollection.Count - 1
                            ' The match is case-insensitive and must start at position 0, so
                            ' "lastname: Sato" fills the LastName row with "Sato", which is
                            ' everything after the first colon, trimmed. A later matching line in
                            ' the same record overwrites the earlier value, and duplicate names in
                            ' the collection each receive the value.
                            If strStructuredText(intIndexData).ToUpper.IndexOf((objSearchItemDataCollection.Item(intCount).ItemName & ":").ToUpper.ToCharArray) = 0 Then
                                strDataArry(intCount, strDataArry.GetUpperBound(1)) = strStructuredText(intIndexData).Substring(strStructuredText(intIndexData).IndexOf(":"c) + 1).Trim()
                            End If
                        Next
                    End If
                Next

                ' After the last line, the working column is removed unless it passes the check.
                ' For example, two good records followed by a final delimiter leave an empty third
                ' column, which is cut here to give two columns. If that column was the only one,
                ' the result becomes Nothing.
                If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) = False Then
                    If strDataArry.GetUpperBound(1) = 0 Then
                        strDataArry = Nothing
                    Else
                        ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) - 1)
                    End If
                End If

                ' Nothing here means no record passed the check, which is reported as the
                ' item-count mismatch code.
                If strDataArry Is Nothing Then
                    Return RETURN_ERROR_UNMATCH
                Else
                    Return RETURN_NO_ERROR
                End If

            Catch exExecption As Exception
                ' Any exception, such as a Nothing line in the input array, leaves the output as
                ' Nothing and returns the general error code.
                strDataArry = Nothing
                Return RETURN_ERROR
            End Try

        End Function

        '２次元配列の最後の値をチェックする
        Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As CSearchItemDataCollection, ByRef strDataArry(,) As String) As Boolean

            ' Only the last column is judged. It fails if any item flagged as not nullable is
            ' empty, or if every item is empty. With A required and B nullable, A="x" and B=""
            ' passes, while A="" fails.
            Dim blnNULLItemExistence As Boolean    'NULL不可項目の有無フラグ
            Dim blnNULLItemNotExistence As Boolean 'データの存在する項目の有無フラグ
            Dim blnResult As Boolean
            Dim intIndexItem As Integer

            blnNULLItemExistence = False
            ' Starts true and is cleared by the first non-empty value, so it stays true only for
            ' an entirely empty column.
            blnNULLItemNotExistence = True

            For intIndexItem = 0 To objSearchItemDataCollection.Count - 1
                ' Cells added by ReDim Preserve are Nothing, which VB treats as equal to "", so
                ' they count as empty.
                If strDataArry(intIndexItem, strDataArry.GetUpperBound(1)) = "" Then
                    If objSearchItemDataCollection.Item(intIndexItem).NULL = False Then
                        blnNULLItemExistence = True
                    End If
                Else
                    blnNULLItemNotExistence = False
                End If
            Next

            If blnNULLItemExistence = True Or blnNULLItemNotExistence = True Then
                blnResult = False
            Else
                blnResult = True
            End If

            Return blnResult

        End Function

    End Class
End Namespace
