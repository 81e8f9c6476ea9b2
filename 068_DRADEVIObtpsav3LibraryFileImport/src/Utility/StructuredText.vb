' Splits lines of structured text into a table with one row per search item and one column per
' record. ToArray reads the lines in order. A line holding the delimiter character closes the
' current record, and any other line is matched against the item names by a case-insensitive
' "Name:" prefix. chkLastEditDataArray decides whether the column being filled is kept or cleared
' for reuse. Delimiter must be set before calling ToArray.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility.SearchItem

Namespace Utility

    Friend Class StructuredText

#Region "フィールド"
        ' Privateフィールド
        Private myDelimiter As Integer

#End Region

#Region "定数"

        'インターネットアドレス
        Public Const ITEM_NAME_INTERNET As String = "InternetAddress"
        'メールアドレス
        Public Const ITEM_NAME_EMAIL As String = "MailAddress"
        '姓
        Public Const ITEM_NAME_LASTNAME As String = "LastName"
        '名
        Public Const ITEM_NAME_FIRSTNAME As String = "FirstName"
        '会社用FAX番号
        Public Const ITEM_NAME_OFFICEFAXNO As String = "OfficeFAXPhoneNumber"
        '自宅用FAX番号
        Public Const ITEM_NAME_HOMEFAXNO As String = "HomeFAXPhoneNumber"
        '組織単位
        Public Const ITEM_NAME_ORGANIZATION As String = "OU"
        '部署
        Public Const ITEM_NAME_DEPARTMENT As String = "Department"
        'タイプ（連絡先なのか配布グループなのか）
        Public Const ITEM_NAME_TYPE As String = "Type"

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Holds a character code, which Chr turns into the separator character.
        ''' </summary>
        Friend Property Delimiter() As Integer
            Get
                Return myDelimiter
            End Get
            Set(ByVal value As Integer)
                myDelimiter = value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' 文字列を検索項目別の配列に分解します
        ''' </summary>
        ''' <param name="strStructuredText"></param>
        ''' <param name="objSearchItemDataCollection"></param>
        ''' <param name="strDataArry"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ToArray(ByVal strStructuredText() As String, ByVal objSearchItemDataCollection As CSearchItemDataCollection, ByRef strDataArry(,) As String) As Integer
            ' Returns 0 when at least one record is found. Returns 1 with strDataArry set to
            ' Nothing when no complete record exists. Returns 9 when the input is Nothing, no line
            ' holds the delimiter, or an exception occurs.
            Try

                Dim i As Integer
                Dim k As Integer

                If strStructuredText Is Nothing Then
                    strDataArry = Nothing
                    Return 9
                End If

                Dim blnDelimiter As Boolean = False
                For i = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(i).IndexOf(Chr(myDelimiter)) >= 0 Then
                        blnDelimiter = True
                        Exit For
                    End If
                Next
                If blnDelimiter = False Then
                    strDataArry = Nothing
                    Return 9
                End If

                ' Items are the first dimension and records the second, because ReDim Preserve can
                ' only resize the last dimension.
                ReDim strDataArry(objSearchItemDataCollection.Count - 1, 0)

                For i = 0 To strStructuredText.GetUpperBound(0)
                    If strStructuredText(i).IndexOf(Chr(myDelimiter)) >= 0 Then
                        ' A complete record is kept by opening a new column. An incomplete one is
                        ' blanked so the next record overwrites it in place.
                        If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then
                            ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)
                        Else
                            For k = 0 To strDataArry.GetUpperBound(0)
                                strDataArry(k, strDataArry.GetUpperBound(1)) = ""
                            Next
                        End If

                    Else
                        For k = 0 To objSearchItemDataCollection.Count - 1
                            With objSearchItemDataCollection
                                ' The value is everything after the first colon, trimmed. A later
                                ' line for the same item overwrites an earlier one.
                                If strStructuredText(i).ToUpper.IndexOf(New String((.Item(k).ItemName & ":").ToUpper.ToCharArray)) = 0 Then
                                    strDataArry(k, strDataArry.GetUpperBound(1)) = strStructuredText(i).Substring(strStructuredText(i).IndexOf(":"c) + 1).Trim()
                                End If
                            End With
                        Next
                    End If
                Next

                ' A trailing column that is incomplete is dropped, and if it was the only column
                ' the result becomes Nothing. Example: LastName is required and MailAddress
                ' optional, with the lines "LastName: A", a delimiter line, "MailAddress: x", and
                ' a delimiter line. Column 0 is kept, column 1 lacks LastName and is blanked, and
                ' then it is trimmed away, leaving one record.
                If Not chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then
                    If strDataArry.GetUpperBound(1) = 0 Then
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
        ''' Returns True only when the last column has at least one non-empty value and every item
        ''' whose NULL flag is False is filled. New cells hold Nothing, which the string = operator
        ''' treats as empty.
        ''' </summary>
        Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As CSearchItemDataCollection, ByRef strDataArry(,) As String) As Boolean

            Dim blnNull As Boolean
            Dim blnNumber As Boolean = True

            For i As Integer = 0 To objSearchItemDataCollection.Count - 1
                If strDataArry(i, strDataArry.GetUpperBound(1)) = "" Then
                    If objSearchItemDataCollection.Item(i).NULL = False Then
                        blnNull = True
                    End If
                Else
                    blnNumber = False
                End If
            Next

            If blnNull = True Or blnNumber = True Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class

End Namespace
