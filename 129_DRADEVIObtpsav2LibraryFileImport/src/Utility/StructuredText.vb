' Parses lines of "Name: value" text into a two-dimensional string array, with one row per search
' item and one column per record; any line containing the delimiter character ends a record.
' ToArray drives the parse and calls chkLastEditDataArray at each delimiter and at the end, to
' decide whether the current column is kept or reused. Delimiter must be set before ToArray is
' called. The item collection supplies the names, the row order and which items are required.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility.SearchItem
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility.SearchItem.Info

Namespace Utility
Friend Class StructuredText

    '定数定義
    '　構造化テキスト解析関連
    Public Const ITEM_NAME_INTERNET As String = "InternetAddress"       'メールアドレス
    Public Const ITEM_NAME_EMAIL As String = "MailAddress"              'E-Mail   メールアドレス
    Public Const ITEM_NAME_LASTNAME As String = "LastName"              'ユーザー名(姓)
    Public Const ITEM_NAME_FIRSTNAME As String = "FirstName"            'ユーザー名(名)
    Public Const ITEM_NAME_OFFICEFAXNO As String = "OfficeFAXPhoneNumber"   '勤務先ファクス番号
    Public Const ITEM_NAME_HOMEFAXNO As String = "HomeFAXPhoneNumber"       '自宅ファクス番号
    Public Const ITEM_NAME_ORGANIZATION As String = "OU"     '所属名
    Public Const ITEM_NAME_DEPARTMENT As String = "Department"   '部署
    Public Const ITEM_NAME_TYPE As String = "Type"

    ''' <summary>
    ''' 構造化テキスト解析時の区切り文字を参照 (IMR用)
    ''' </summary>
    ''' <value>区切り文字の値</value>
    ''' <returns>区切り文字の値を返す</returns>
    ''' <remarks>
    ''' ini変数を外部からアクセスされないよう、アクセッサを用意
    ''' </remarks>
    Friend Property Delimiter() As Integer
        Get
            Return myDelimiter
        End Get
        Set(ByVal Value As Integer)
            myDelimiter = Value
        End Set
    End Property
    ''' <summary>
    ''' Character code, converted with Chr, that marks a record boundary line.
    ''' </summary>
    Private myDelimiter As Integer


    ''' <summary>
    ''' 構造化テキストの内容を2次元配列へ格納する
    ''' </summary>
    ''' <param name="strStructuredText">解析対象の構造化テキスト(配列)</param>
    ''' <param name="objSearchItemDataCollection">解析対象項目一覧</param>
    ''' <returns>成功：0、失敗：1、システムエラー：9</returns>
    Friend Function ToArray(ByVal strStructuredText() As String, _
                            ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                            ByRef strDataArry(,) As String) As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim blnDelimiter As Boolean

        Try
            '引数の条件チェック
            If strStructuredText Is Nothing Then
                strDataArry = Nothing
                Return 9
            End If

            '指定された区切り文字が登録されているかチェック
            blnDelimiter = False    '初期化
            ' Text with no delimiter line at all is rejected with code 9 rather than parsed as a
            ' single record.
            For ii = 0 To strStructuredText.GetUpperBound(0)
                If strStructuredText(ii).IndexOf(Chr(myDelimiter)) >= 0 Then
                    blnDelimiter = True
                    Exit For
                End If
            Next

            '指定された区切り文字が登録されていない場合は終了する
            If blnDelimiter = False Then
                strDataArry = Nothing
                Return 9
            End If

            ' Items are the first dimension and records the last because ReDim Preserve can only
            ' resize the last dimension.
            ReDim strDataArry(objSearchItemDataCollection.Count - 1, 0)
            For ii = 0 To strStructuredText.GetUpperBound(0)
                If strStructuredText(ii).IndexOf(Chr(myDelimiter)) >= 0 Then
                    '最後に最後の行に半角スペースで区切られたデータが存在するかのﾁｪｯｸ
                    If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) = True Then
                        ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)
                    Else
                        For kk = 0 To strDataArry.GetUpperBound(0)
                            strDataArry(kk, strDataArry.GetUpperBound(1)) = ""
                        Next
                    End If
                Else
                    '行単位での検索項目の存在確認を行う
                    For jj = 0 To objSearchItemDataCollection.Count - 1
                        ' The match ignores case and must start the line, so "mailaddress: x"
                        ' fills an item named MailAddress. The value is everything after the first
                        ' colon, trimmed, and a later matching line overwrites an earlier one.
                        If strStructuredText(ii).ToUpper.IndexOf(New String((objSearchItemDataCollection.Item(jj).ItemName & ":").ToUpper.ToCharArray)) = 0 Then
                            strDataArry(jj, strDataArry.GetUpperBound(1)) = strStructuredText(ii).Substring(strStructuredText(ii).IndexOf(":"c) + 1).Trim()
                        End If
                    Next
                End If
            Next

            ' Example: items Name (required) and Mail (optional) with lines "Name: A", "Mail: x",
            ' delimiter, "Name: B", delimiter. Columns 0 and 1 are filled, and the second
            ' delimiter opens an empty column 2. That column fails this check and is dropped,
            ' leaving two records and a return of 0.
            If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) = False Then
                If strDataArry.GetUpperBound(1) = 0 Then
                    ' A single incomplete column means no record was found, which leads to return
                    ' code 1.
                    strDataArry = Nothing
                Else
                    ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) - 1)
                End If
            End If

            If strDataArry Is Nothing Then
                Return 1
            End If
            Return 0
        Catch ex As Exception
            strDataArry = Nothing
            Return 9
        End Try
    End Function

    ''' <summary>
    ''' 二次元配列の最後の行に値(必須項目)が存在するかチェック
    ''' </summary>
    ''' <param name="objSearchItemDataCollection">対象項目コレクション</param>
    ''' <param name="strDataArry">解析結果配列</param>
    ''' <returns>True：登録有り、False：以外</returns>
    Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                                    ByRef strDataArry(,) As String) As Boolean
        Dim blnNullIsNothing As Boolean
        Dim blnOnlyKintsuName As Boolean = True

        Dim ii As Integer
        ' The last column is accepted only if every required item (NULL False) is filled and at
        ' least one item is non-empty. With no items at all it is rejected.
        For ii = 0 To objSearchItemDataCollection.Count - 1
            If strDataArry(ii, strDataArry.GetUpperBound(1)) = "" Then
                If objSearchItemDataCollection(ii).NULL = False Then
                    blnNullIsNothing = True
                End If
            Else
                '24.06.27 検索項目が一つだったとき空白部も取得してしまう問題修正
                blnOnlyKintsuName = False
            End If
        Next

        If blnNullIsNothing Or blnOnlyKintsuName Then
            Return False
        End If
        Return True
    End Function

End Class
End Namespace
