' Converts lines of structured text into a matrix of requested item values, with one row per
' search item in collection order and one column per kept record. Any line containing the
' character whose code is Delimiter ends a record, and other lines of the form name:value fill the
' current record. At each separator, chkLastEditDataArray judges the last column, which is either
' kept with a fresh column added or cleared for reuse.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility.SearchItem

Namespace Utility
Friend Class StructuredText
    '構造化文書形式のラベルデータ項目名定数定義 
    Public Const ITEM_NAME_INTERNET As String = "InternetAddress"                   'm-ボックス 
    Public Const ITEM_NAME_EMAIL As String = "MailAddress"                          'E-メールアドレス 
    Public Const ITEM_NAME_LASTNAME As String = "LastName"                          '姓 
    Public Const ITEM_NAME_FIRSTNAME As String = "FirstName"                        '名 
    Public Const ITEM_NAME_OFFICEFAXNO As String = "OfficeFAXPhoneNumber"           'オフィスFAX電話番号 
    Public Const ITEM_NAME_HOMEFAXNO As String = "HomeFAXPhoneNumber"               'ホームFAX電話番号 
    Public Const ITEM_NAME_ORGANIZATION As String = "OU"                            '組織単位 
    Public Const ITEM_NAME_DEPARTMENT As String = "Department"                      '部門 
    Public Const ITEM_NAME_TYPE As String = "Type"                                  '属性　P:お気に入り E:共有お気に入り 

#Region "メンバ変数"
    ''' <summary>
    ''' Character code turned into the separator with Chr; a value outside the range Chr accepts
    ''' makes ToArray throw and return OTHER_EXCEPTION.
    ''' </summary>
    Private myDelimiter As Integer                                      'デリミタ
#End Region

#Region "プロパティ"

    'デリミタ 
    Friend Property Delimiter() As Integer
        Get
            Return myDelimiter
        End Get
        Set(ByVal Value As Integer)
            myDelimiter = Value
        End Set
    End Property

#End Region

    '構造化文書を配列へ変換
    Friend Function ToArray(ByVal strStructuredText As String(), _
                       ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                       ByRef strDataArry As String(,)) As Integer

        Try
            If strStructuredText Is Nothing Then
                strDataArry = Nothing
                Return ImportFileUtility.ImportFileException.OTHER_EXCEPTION
            End If

            'デリミタが存在しない
            Dim blnDelimiter As Boolean = False
            ' Input with no separator line at all is refused as OTHER_EXCEPTION rather than
            ' NO_DATA_EXCEPTION.
            For i As Integer = 0 To strStructuredText.GetUpperBound(0)
                If strStructuredText(i).IndexOf(Chr(myDelimiter)) >= 0 Then
                    blnDelimiter = True
                    Exit For
                End If
            Next
            If blnDelimiter = False Then
                strDataArry = Nothing
                Return ImportFileUtility.ImportFileException.OTHER_EXCEPTION
            End If

            ' The matrix is built directly in the caller's variable, starting with one column of
            ' Nothing values.
            ReDim strDataArry(objSearchItemDataCollection.Count - 1, 0)

            For i As Integer = 0 To strStructuredText.GetUpperBound(0)
                If strStructuredText(i).IndexOf(Chr(myDelimiter)) >= 0 Then
                    '次レコードへ移行（デリミタ行）
                    If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then
                        ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)
                    Else
                        For k As Integer = 0 To strDataArry.GetUpperBound(0)
                            ' The column is cleared to empty strings so the next record can reuse
                            ' it; a leading separator, or two separators in a row, only clears an
                            ' empty column, so no empty record is made.
                            strDataArry(k, strDataArry.GetUpperBound(1)) = ""
                        Next
                    End If
                Else
                    '対象項目の取得
                    For j As Integer = 0 To objSearchItemDataCollection.Count - 1
                        ' The line must start with the item name directly followed by a colon,
                        ' matched case-insensitively; e.g. "lastname:  Sato " gives "Sato", but
                        ' "LastName : x" does not match. A later line for the same item overwrites
                        ' an earlier one.
                        If strStructuredText(i).ToUpper.IndexOf((objSearchItemDataCollection.Item(j).ItemName + ":").ToUpper) = 0 Then
                            strDataArry(j, strDataArry.GetUpperBound(1)) = _
                                strStructuredText(i).Substring(strStructuredText(i).IndexOf(":"c) + 1).Trim
                        End If
                    Next
                End If
            Next

            ' The last record has no separator after it, so it is judged here; text ending with a
            ' separator leaves an empty last column, which is dropped, and a single rejected
            ' column means no data.
            If Not chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then
                If strDataArry.GetUpperBound(1) = 0 Then
                    strDataArry = Nothing
                Else
                    ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) - 1)
                End If
            End If


            If strDataArry Is Nothing Then
                Return ImportFileUtility.ImportFileException.NO_DATA_EXCEPTION
            Else
                Return ImportFileUtility.ImportFileException.NO_EXCEPTION
            End If

        Catch ex As Exception
            strDataArry = Nothing
            Return ImportFileUtility.ImportFileException.OTHER_EXCEPTION
        End Try
    End Function

    '取得対象項目データコレクションの有効データ気づきを確認
    Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                                            ByRef strDataArry As String(,)) As Boolean

        Dim existsData As Boolean

        Dim allBlankDataFlg As Boolean = True

        ' An empty or Nothing value on an item whose NULL is False marks a required value as
        ' missing; any non-empty value means the record is not all blank.
        For i As Integer = 0 To objSearchItemDataCollection.Count - 1
            '有効データ気づきを確認
            If strDataArry(i, strDataArry.GetUpperBound(1)) = "" Then

                If objSearchItemDataCollection.Item(i).NULL <> True Then
                    existsData = True
                End If
            Else
                allBlankDataFlg = False
            End If
        Next

        'データブランク判定
        If existsData = True Or allBlankDataFlg = True Then
            ' The record is rejected when a required value is missing or every value is empty.
            Return False
        Else
            Return True
        End If

    End Function

End Class
End Namespace
