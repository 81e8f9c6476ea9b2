' Converts LDIF text into a matrix of requested attribute values, with one row per search item in
' collection order and one column per kept entry. ToArray groups lines into entries that begin at
' each "dn: " line. setDataArray copies an entry's values into the last column of the shared
' myDataArry. chkLastEditDataArray then decides whether that column stays and a new one is added,
' or whether it is cleared for the next entry.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.Globalization

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility.SearchItem

Namespace Utility
Friend Class Ldif
    'LDIF形式のラベルデータ項目名定数定義 
    Public Const ITEM_NAME_NAME As String = "cn"                                        '一般名（ＣＮ） 
    Public Const ITEM_NAME_LASTNAME As String = "Sn"                                    '姓（ＳＮ） 
    Public Const ITEM_NAME_FIRSTNAME As String = "givenName"                            '名（ｇｉｖｅｎ　Ｎａｍｅ） 
    Public Const ITEM_NAME_EMAIL As String = "mail"                                     'E-メールアドレス 
    Public Const ITEM_NAME_EMAILBOX As String = "rfc822Mailbox"                         'm-ボックス 
    Public Const ITEM_NAME_FAXNO As String = "facsimiletelephoneNumber"                'FAX番号 
    Public Const ITEM_NAME_ORGANIZATION As String = "Ou"                                '組織単位（Ｏｒｇａｎｉｚａｔｉｏｎ　Ｕｎｉｔ） 
    Public Const ITEM_NAME_DEPARTMENT As String = "department"                          '部門 

#Region "メンバ変数"
    Private myCultureInfo As New CultureInfo(CultureInfo.CurrentUICulture.Name)         'カルチャー情報
    Private mySearchItemDataCollection As CSearchItemDataCollection                     '取得対象項目データコレクション
    ''' <summary>
    ''' Code page passed to Encoding.GetEncoding when decoding base64 values.
    ''' </summary>
    Private myEncoding As Integer                                                       'エンコード
    ''' <summary>
    ''' Item-by-entry matrix shared with the helpers; its last column holds the entry being filled.
    ''' </summary>
    Private myDataArry As String(,)                                                     'データ格納用
    Private myLineArray As String()
#End Region

    'Ldifを配列へ変換
    Friend Function ToArray(ByVal strLdifData As String, _
                       ByVal strLdifLineData As String(), _
                       ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                       ByVal intEncoding As Integer, _
                       ByRef strDataArry As String(,)) As Integer

        ' These are kept in fields because both helpers read them rather than taking parameters.
        mySearchItemDataCollection = objSearchItemDataCollection
        myEncoding = intEncoding
        Dim IsStringToArray As Boolean = True

        Try
            'Ldifが変換済み
            If strLdifLineData Is Nothing Then
                ' A Nothing line array is refused even if strLdifData holds text.
                strDataArry = Nothing
                Return ImportFileUtility.ImportFileException.OTHER_EXCEPTION
            Else
                myLineArray = strLdifLineData
            End If

            'Ldifが変換されていない
            If myLineArray Is Nothing OrElse myLineArray.GetUpperBound(0) < 5 Then
                ' With fewer than six pre-split lines, the raw text is split on line feeds
                ' instead.
                myLineArray = strLdifData.Split(ControlChars.Lf)
            End If

            ReDim myDataArry(mySearchItemDataCollection.Count - 1, 0)
            Dim strTempArray() As String = Nothing

            '対象項目の取得
            For i As Integer = 0 To myLineArray.GetUpperBound(0)
                '改行
                If myLineArray(i) <> "" Then
                    ' A case-insensitive "dn: " prefix starts a new entry, so the lines gathered
                    ' so far are judged as the previous entry.
                    If myLineArray(i).ToUpper.IndexOf("dn: ".ToUpper) = 0 Then
                        'データセット
                        If strTempArray IsNot Nothing Then
                            setDataArray(strTempArray)
                            If chkLastEditDataArray() Then
                                ReDim Preserve myDataArry(mySearchItemDataCollection.Count - 1, myDataArry.GetUpperBound(1) + 1)
                            Else
                                For j As Integer = 0 To mySearchItemDataCollection.Count - 1
                                    ' A rejected entry's column is cleared because the next entry
                                    ' reuses it, and setDataArray writes only the items it finds,
                                    ' so stale values would otherwise carry over.
                                    myDataArry(j, myDataArry.GetUpperBound(1)) = Nothing
                                Next
                            End If
                        End If

                        ReDim strTempArray(0)
                        strTempArray(0) = myLineArray(i)
                    Else
                        ' A leading space continues the previous line, e.g. "cn: Yama" then " da"
                        ' gives "cn: Yamada"; a continuation before any other line makes the catch
                        ' return OTHER_EXCEPTION.
                        If myLineArray(i).ToUpper.IndexOf(" ") = 0 Then
                            'スペースで始まっていたら改行された行
                            'スペースを抜いて前の行に連結する
                            If myLineArray(i).Length > 1 Then
                                strTempArray(strTempArray.GetUpperBound(0)) &= myLineArray(i).Substring(1)
                            End If
                        Else
                            ' Lines before the first "dn: " line also form an entry, which is
                            ' judged when that dn line arrives.
                            If strTempArray Is Nothing Then
                                ReDim strTempArray(0)
                            Else
                                ReDim Preserve strTempArray(strTempArray.GetUpperBound(0) + 1)
                            End If
                            strTempArray(strTempArray.GetUpperBound(0)) = myLineArray(i)

                        End If
                    End If
                End If

            Next

            '1件ごとデータセット
            If strTempArray Is Nothing Then
                strDataArry = Nothing
            Else
                setDataArray(strTempArray)
                If chkLastEditDataArray() Then
                    strDataArry = myDataArry
                Else
                    If myDataArry.GetUpperBound(1) = 0 Then
                        strDataArry = Nothing
                    Else
                        ' The rejected last column is dropped; e.g. three entries with only the
                        ' third rejected end as two columns.
                        ReDim Preserve myDataArry(mySearchItemDataCollection.Count - 1, myDataArry.GetUpperBound(1) - 1)
                        strDataArry = myDataArry
                    End If
                End If
            End If

            If strDataArry Is Nothing Then
                Return ImportFileUtility.ImportFileException.NO_DATA_EXCEPTION
            Else
                Return ImportFileUtility.ImportFileException.NO_EXCEPTION
            End If

        Catch ex As Exception
            ' Invalid base64 or an unknown code page also ends here, with no output.
            strDataArry = Nothing
            Return ImportFileUtility.ImportFileException.OTHER_EXCEPTION
        End Try
    End Function

    '変換トリムデータ配列を配列にセット
    Private Function setDataArray(ByVal strTempArray As String()) As Boolean
        Dim bytEncode As Byte()
        For i As Integer = 0 To strTempArray.GetUpperBound(0)
            For j As Integer = 0 To mySearchItemDataCollection.Count - 1
                ' Matching is a case-insensitive prefix of the item name plus ":: " or ": ", so
                ' "mail" does not match "mailNickname: x". A later matching line overwrites an
                ' earlier one, and a plain value is the untrimmed text after the first ": ".
                If strTempArray(i).ToUpper.IndexOf((mySearchItemDataCollection.Item(j).ItemName + ":: ").ToUpper) = 0 Then
                    'バイナリーセパレータ
                    myDataArry(j, myDataArry.GetUpperBound(1)) = strTempArray(i).Substring(strTempArray(i).IndexOf(":: ") + 3)
                    ' For a base64 value, the text after ":: " is decoded to bytes and then to a
                    ' string in the myEncoding code page.
                    bytEncode = System.Convert.FromBase64String(myDataArry(j, myDataArry.GetUpperBound(1)))
                    myDataArry(j, myDataArry.GetUpperBound(1)) = Encoding.GetEncoding(myEncoding).GetString(bytEncode)
                ElseIf strTempArray(i).ToUpper.IndexOf((mySearchItemDataCollection.Item(j).ItemName + ": ").ToUpper) = 0 Then
                    'セパレータ
                    myDataArry(j, myDataArry.GetUpperBound(1)) = strTempArray(i).Substring(strTempArray(i).IndexOf(": ") + 2)
                End If
            Next
        Next

    End Function

    '取得対象項目データコレクションの有効データ気づきを確認
    Private Function chkLastEditDataArray() As Boolean
        Dim existsData As Boolean
        Dim allBlankDataFlg As Boolean = True
        ' An empty or Nothing value on an item whose NULL is False marks a required value as
        ' missing; any non-empty value means the entry is not all blank.
        For i As Integer = 0 To mySearchItemDataCollection.Count - 1
            '有効データ気づきを確認
            If myDataArry(i, myDataArry.GetUpperBound(1)) = "" Then
                If mySearchItemDataCollection.Item(i).NULL <> True Then
                    existsData = True
                End If
            Else
                allBlankDataFlg = False
            End If
        Next

        'データブランク判定
        If existsData = True Or allBlankDataFlg = True Then
            ' The entry is rejected if a required value is missing or every value is empty; e.g.
            ' with cn (NULL False) and mail (NULL True), cn "A" alone is kept but mail alone is
            ' rejected.
            Return False
        Else
            Return True
        End If

    End Function

End Class
End Namespace
