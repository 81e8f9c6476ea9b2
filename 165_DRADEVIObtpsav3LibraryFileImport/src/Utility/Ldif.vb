' Parses LDIF text into a two-dimensional array of item values. The rows follow the order of the
' given CSearchItemDataCollection, and each column holds one entry. ToArray splits the input into
' groups of lines, each group starting at a "dn: " line. For every group, setDataArray writes the
' matching attribute values into the last column, and chkLastEditDataArray then decides whether
' that column is kept or cleared for reuse. The collection and encoding are kept in fields for
' these helpers, so ToArray must set them before either helper is called.
#Region " Imports "

Imports System.Text
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility.SearchItem
Imports System.Globalization

#End Region

Namespace Utility

    ''' <summary>
    ''' Ldif解析クラス
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class Ldif

#Region " 定数定義 "

        '項目定数
        Public Const ITEM_NAME_NAME = "cn"
        Public Const ITEM_NAME_LASTNAME = "Sn"
        Public Const ITEM_NAME_FIRSTNAME = "givenName"
        Public Const ITEM_NAME_EMAIL = "mail"
        Public Const ITEM_NAME_EMAILBOX = "rfc822Mailbox"
        Public Const ITEM_NAME_FAXNO = "facsimiletelephoneNumber"
        Public Const ITEM_NAME_ORGANIZATION = "Ou"
        Public Const ITEM_NAME_DEPARTMENT = "department"

#End Region

#Region " 変数定義 "

        Private myCultureInfo As New CultureInfo(CultureInfo.CurrentUICulture.Name)      'UIカルチャー情報

        Private mySearchItemDataCollection As CSearchItemDataCollection       'インポート項目リスト

        Private myEncoding As Integer       'エンコード

        ''' <summary>
        ''' Rows are item indexes in mySearchItemDataCollection and columns are entries. The last
        ''' column is always the one being filled, and every earlier column has already passed
        ''' chkLastEditDataArray.
        ''' </summary>
        Private myDataArry(,) As String       '取得データ格納配列
        Private myLineArray() As String       '行データ格納配列

#End Region

#Region " パブリックメソッド "

        ''' <summary>
        ''' Returns ERR_INFO.NO_ERROR with the entries in strDataArry, or ERR_INFO.DATA_NOTDATA if
        ''' no entry is valid. It returns ERR_INFO.FILEREAD_NG with strDataArry set to Nothing if
        ''' there are no line data or any exception is raised.
        ''' </summary>
        Friend Function ToArray(ByVal strLdifData As String, ByVal strLdifLineData() As String, ByVal objSearchItemDataCollection As CSearchItemDataCollection, ByVal intEncoding As Integer, ByRef strDataArry(,) As String) As Integer

            mySearchItemDataCollection = objSearchItemDataCollection
            myEncoding = intEncoding

            Try

                If strLdifLineData Is Nothing Then

                    '戻り値にnullを設定して処理を抜ける
                    strDataArry = Nothing

                    Return ERR_INFO.FILEREAD_NG

                End If

                '配列へのコピー
                myLineArray = strLdifLineData

                ' When fewer than six lines are passed, the raw text is split on line feeds and
                ' parsed instead.
                If myLineArray Is Nothing OrElse myLineArray.GetUpperBound(0) < 5 Then

                    '行データ格納用文字配列に行情報を退避
                    myLineArray = strLdifData.Split(ChrW(10))

                End If

                '取得情報格納用配列の領域確保
                ReDim myDataArry(mySearchItemDataCollection.Count - 1, 0)

                '行データの解析
                Dim myTempArray() As String = Nothing

                ' Empty lines are skipped. A "dn: " line, matched case-insensitively, closes the
                ' previous group and starts a new one.
                For idxLine As Integer = 0 To myLineArray.GetUpperBound(0)

                    If Not myLineArray(idxLine) = "" Then

                        '行が属性名の場合
                        If myLineArray(idxLine).ToUpper.IndexOf("dn: ".ToUpper) = 0 Then

                            '取得情報格納済み項目ありの場合
                            If Not myTempArray Is Nothing Then

                                'データの格納
                                setDataArray(myTempArray)

                                '取得データが有効かチェック
                                If chkLastEditDataArray() Then

                                    '有効な場合は配列の再設定
                                    ReDim Preserve myDataArry(mySearchItemDataCollection.Count - 1, myDataArry.GetUpperBound(1) + 1)

                                Else
                                    ' An invalid entry's column is cleared and then filled again
                                    ' by the next entry. Example: with entries A valid, B invalid
                                    ' and C valid, A stays in column 0, B is written to column 1
                                    ' and cleared, and C then takes column 1, giving two columns.
                                    For idxCount As Integer = 0 To mySearchItemDataCollection.Count - 1
                                        myDataArry(idxCount, myDataArry.GetUpperBound(1)) = Nothing
                                    Next
                                End If

                            End If

                            '該当データ格納用配列の初期化
                            ReDim myTempArray(0)
                            ' The dn line is kept as the group's first line, so an item named dn
                            ' would also pick up its value.
                            myTempArray(0) = myLineArray(idxLine)

                        Else

                            '行が属性値を持つ場合
                            If myLineArray(idxLine).ToUpper.IndexOf(" ") = 0 Then

                                ' A line starting with a space continues the previous line, and
                                ' its text after the space is appended. If such a line comes
                                ' before any other line, the array is still Nothing and the
                                ' exception ends in FILEREAD_NG.
                                If myLineArray(idxLine).Length > 1 Then

                                    '取得データを連結する
                                    myTempArray(myTempArray.GetUpperBound(0)) &= myLineArray(idxLine).Substring(1)

                                End If

                            Else

                                '該当データ格納用配列の領域拡張
                                If myTempArray Is Nothing Then

                                    ReDim myTempArray(0)

                                Else

                                    ' Any other line becomes a new line of the group. Lines before
                                    ' the first dn line form a group of their own.
                                    ReDim Preserve myTempArray(myTempArray.GetUpperBound(0) + 1)

                                End If

                                'データの追加
                                myTempArray(myTempArray.GetUpperBound(0)) = myLineArray(idxLine)

                            End If

                        End If

                    End If

                Next

                '未設定データが残っている場合
                If myTempArray Is Nothing Then

                    ' No non-empty line was found.
                    strDataArry = Nothing

                Else

                    ' The last group has no following dn line, so it is stored and checked here.
                    setDataArray(myTempArray)

                    '取得データが有効かチェック
                    If chkLastEditDataArray() Then

                        '戻り値に設定
                        strDataArry = myDataArry

                    Else

                        '開放データ以外が取得できていない場合
                        If myDataArry.GetUpperBound(1) = 0 Then

                            ' The only column holds an invalid entry, so there is no data.
                            strDataArry = Nothing

                        Else

                            '無効な最終行を除いて配列の再設定
                            ReDim Preserve myDataArry(mySearchItemDataCollection.Count - 1, myDataArry.GetUpperBound(1) - 1)

                            ' The invalid last column has been cut off. Example: if column 0 is
                            ' valid and column 1 is invalid, only column 0 is returned.
                            strDataArry = myDataArry

                        End If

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

                ' This also covers a malformed Base64 value or an unknown code page raised in
                ' setDataArray.
                Return ERR_INFO.FILEREAD_NG

            End Try

        End Function

#End Region

#Region " プライベートメソッド "

        ''' <summary>
        ''' 取得したデータを配列にセットする
        ''' </summary>
        ''' <param name="strTempArray">取得データ</param>
        ''' <remarks></remarks>
        Private Function setDataArray(ByVal strTempArray() As String) As Boolean

            ' Writes the values of one group into the last column. Each line is compared with
            ' every item name, and a later line for the same item overwrites an earlier one.
            For idxLine As Integer = 0 To strTempArray.GetUpperBound(0)

                For idxCount As Integer = 0 To mySearchItemDataCollection.Count - 1

                    ' "name:: " marks a Base64 value. It is decoded and the bytes are turned into
                    ' text with the code page given in myEncoding.
                    If strTempArray(idxLine).ToUpper.IndexOf((mySearchItemDataCollection(idxCount).ItemName & ":: ").ToUpper) = 0 Then

                        myDataArry(idxCount, myDataArry.GetUpperBound(1)) = strTempArray(idxLine).Substring(strTempArray(idxLine).IndexOf(":: ") + 3)

                        'Base64からデコード
                        Dim bdata() As Byte = System.Convert.FromBase64String(myDataArry(idxCount, myDataArry.GetUpperBound(1)))
                        'バイト配列から文字列に変換
                        myDataArry(idxCount, myDataArry.GetUpperBound(1)) = System.Text.Encoding.GetEncoding(myEncoding).GetString(bdata)

                    ElseIf strTempArray(idxLine).ToUpper.IndexOf((mySearchItemDataCollection(idxCount).ItemName & ": ").ToUpper) = 0 Then

                        ' The plain value is the text after the first ": ". Because the whole
                        ' "name: " prefix must match, an item cn does not match a line cnx: value.
                        myDataArry(idxCount, myDataArry.GetUpperBound(1)) = strTempArray(idxLine).Substring(strTempArray(idxLine).IndexOf(": ") + 2)

                    End If

                Next

            Next

        End Function

        ''' <summary>
        ''' 最終行の取得データが有効かを判定する
        ''' </summary>
        ''' <remarks>True=必須項目が全て設定済みで、空でない項目がある</remarks>
        Private Function chkLastEditDataArray() As Boolean

            Dim blnNull As Boolean = False      '必須項目が未設定かどうか

            Dim blnEqual As Boolean = True      '全てのデータがNULLかどうか

            ' A Nothing cell compares equal to "", so cleared cells count as empty. Example with
            ' cn required (NULL False) and mail optional: cn "A" with mail empty gives True, cn
            ' empty with mail "x" gives False, and both empty gives False.
            For intCnt As Integer = 0 To mySearchItemDataCollection.Count - 1      '項目数分繰り返す

                '取得データがNULLの場合
                If myDataArry(intCnt, myDataArry.GetUpperBound(1)) = "" Then

                    '項目が設定必須の場合
                    If Not mySearchItemDataCollection(intCnt).NULL Then

                        blnNull = True        '必須項目未設定フラグを設定

                    End If

                Else        '取得データがNULLでない場合

                    blnEqual = False

                End If

            Next

            ' An empty collection leaves blnEqual True, so the check fails.
            If blnNull Or blnEqual Then

                Return False
            Else

                Return True

            End If

        End Function

#End Region

    End Class

End Namespace
