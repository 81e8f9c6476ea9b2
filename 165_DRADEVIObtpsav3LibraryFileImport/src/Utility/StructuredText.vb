' Parses delimited structured text into a two-dimensional array. The rows follow the item
' collection's order, and each column holds one entry. A line that contains the delimiter
' character closes the entry being filled, and the other lines supply values as "Name:value". The
' Delimiter property must be set before ToArray is called, because both scans use it.
#Region " Imports "

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility.SearchItem

#End Region

Namespace Utility

  Friend Class StructuredText

#Region " 定数定義 "

    '項目定数
    Public Const ITEM_NAME_INTERNET = "InternetAddress"
    Public Const ITEM_NAME_EMAIL = "MailAddress"
    Public Const ITEM_NAME_LASTNAME = "LastName"
    Public Const ITEM_NAME_FIRSTNAME = "FirstName"
    Public Const ITEM_NAME_OFFICEFAXNO = "OfficeFAXPhoneNumber"
    Public Const ITEM_NAME_HOMEFAXNO = "HomeFAXPhoneNumber"
    Public Const ITEM_NAME_ORGANIZATION = "OU"
    Public Const ITEM_NAME_DEPARTMENT = "Department"
    Public Const ITEM_NAME_TYPE = "Type"

#End Region

#Region " 変数定義 "

        ''' <summary>
        ''' This is a character code, turned into the delimiter character with Chr.
        ''' </summary>
        Private myDelimiter As Integer         'デリミタコード

#End Region


#Region " プロパティ "

    Friend Property Delimiter() As Integer
      Get
        Return myDelimiter
      End Get
      Set(ByVal Value As Integer)
        myDelimiter = Value

      End Set
    End Property

#End Region

#Region " パブリックメソッド "

    ''' <summary>
    ''' Returns ERR_INFO.NO_ERROR with the entries, or ERR_INFO.DATA_NOTDATA if no entry is valid.
    ''' It returns ERR_INFO.FILEREAD_NG with strDataArry set to Nothing when there are no lines, no
    ''' line contains the delimiter, or any exception is raised.
    ''' </summary>
    Friend Function ToArray(ByVal strStructuredText() As String, ByVal objSearchItemDataCollection As CSearchItemDataCollection,
                            ByRef strDataArry(,) As String) As Integer

      Try

        If strStructuredText Is Nothing Then

          '戻り値にnullを設定して処理を抜ける
          strDataArry = Nothing

          Return ERR_INFO.FILEREAD_NG

        End If

        '--- データ出力判定実施 --->
        'デリミタ判定
        'データ存在は判定しない
        Dim blnDelimiter As Boolean = False         'デリミタ有り無し判定フラグ

        ' This first scan only checks that the delimiter occurs somewhere, and stops at the first
        ' match.
        For idxLine As Integer = 0 To strStructuredText.GetUpperBound(0)

            '行データがデリミタを含む場合
            If strStructuredText(idxLine).IndexOf(Chr(myDelimiter)) >= 0 Then

                '出力するデータありとする
                blnDelimiter = True
                Exit For        '判定完了

            End If

        Next

        'デリミタがない場合
        If Not blnDelimiter Then

            '戻り値にnullを設定して処理を抜ける
            strDataArry = Nothing

            Return ERR_INFO.FILEREAD_NG

        End If
        '<--- データ出力判定実施 ---

        '取得情報格納用配列の領域確保
        ReDim strDataArry(objSearchItemDataCollection.Count - 1, 0)

        '行データの解析
        For idxLine As Integer = 0 To strStructuredText.GetUpperBound(0)

            '行データがデリミタを含む場合
            If strStructuredText(idxLine).IndexOf(Chr(myDelimiter)) >= 0 Then

                '取得データが有効かチェック
                If chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then

                    '有効な場合は配列の再設定
                    ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) + 1)

                Else

                    '前行に空情報を設定
                    For idxItem As Integer = 0 To strDataArry.GetUpperBound(0)

                        ' A failing entry's column is blanked and refilled by the lines that
                        ' follow. A delimiter line at the very start therefore finds an empty
                        ' column, blanks it and goes on.
                        strDataArry(idxItem, strDataArry.GetUpperBound(1)) = ""

                    Next

                End If

            Else

                '各項目数分繰り返す
                For idxCount As Integer = 0 To objSearchItemDataCollection.Count - 1

                  ' The "Name:" prefix is matched case-insensitively with no space required. A
                  ' line that also contains the delimiter is only treated as a separator.
                  If strStructuredText(idxLine).ToUpper.IndexOf((objSearchItemDataCollection(idxCount).ItemName & ":").ToUpper.ToCharArray) = 0 Then
                    ' The value is the text after the first colon, with outer spaces removed. A
                    ' later line for the same item overwrites an earlier one.
                    strDataArry(idxCount, strDataArry.GetUpperBound(1)) = strStructuredText(idxLine).Substring(strStructuredText(idxLine).IndexOf(":"c) + 1).Trim
                  End If

                Next

            End If

        Next

        '取得データが有効かチェック
        If Not chkLastEditDataArray(objSearchItemDataCollection, strDataArry) Then

            '開放データ以外が取得できていない場合
            If strDataArry.GetUpperBound(1) = 0 Then

                ' Example: for two entries each followed by a delimiter line, the second delimiter
                ' opens column 2, which stays empty, fails the check and is cut off, leaving two
                ' columns. If only one column exists and it fails, there is no data.
                strDataArry = Nothing

            Else

                '無効な最終行を除いて配列の再設定
                ReDim Preserve strDataArry(objSearchItemDataCollection.Count - 1, strDataArry.GetUpperBound(1) - 1)

            End If

        End If

            '全てがnullの場合
            If strDataArry Is Nothing Then

                Return ERR_INFO.DATA_NOTDATA

            End If

            Return ERR_INFO.NO_ERROR

        Catch ex As Exception

            '戻り値にnullを設定してエラーを返す
            strDataArry = Nothing

            Return ERR_INFO.FILEREAD_NG

        End Try

    End Function

#End Region

#Region " プライベートメソッド "

    ''' <summary>
    ''' 最終行の取得データが有効かを判定する
    ''' </summary>
    ''' <remarks>True=必須項目が全て設定済みで、空でない項目がある</remarks>
    Private Function chkLastEditDataArray(ByVal objSearchItemDataCollection As CSearchItemDataCollection,
                                          ByRef strDataArry(,) As String) As Boolean

        Dim blnNull As Boolean = False      '必須項目が未設定かどうか

        Dim blnEqual As Boolean = True      '全てのデータがNULLかどうか

        ' Cells added by ReDim Preserve are Nothing, which compares equal to "". The check passes
        ' only if every required item (NULL False) has a value and at least one item is not empty.
        For intCnt As Integer = 0 To objSearchItemDataCollection.Count - 1      '項目数分繰り返す

            '取得データがNULLの場合
            If strDataArry(intCnt, strDataArry.GetUpperBound(1)) = "" Then

                '項目が設定必須の場合
                If Not objSearchItemDataCollection(intCnt).NULL Then

                    blnNull = True        '必須項目未設定フラグを設定

                End If

            Else        '取得データがNULLでない場合

                blnEqual = False

            End If

        Next

        If blnNull Or blnEqual Then

            Return False
        Else

            Return True

        End If

    End Function

#End Region

  End Class

End Namespace
