' Turns LDIF text into a table of strings with one row per search item and one column per accepted
' entry. ToArray gathers each entry's lines: a "dn: " line starts a new entry, and a line led by a
' space joins the previous line. setDataArray then writes the entry into the last column of
' myDataArry, and chkLastEditDataArray decides whether that column is kept. A kept column makes
' the table grow by one; a rejected one is blanked and reused, or cut off at the end. The result
' is 0 when at least one entry is kept, 1 when none is, and 9 on a missing line array or any
' exception.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility.SearchItem

Namespace Utility
Friend Class Ldif


#Region " 定数 "        '################################################################################
    '   定数定義                                                                                        '
    '################################################################################

    '   名前
    Public Const ITEM_NAME_NAME As String = "cn"
    '   姓
    Public Const ITEM_NAME_LASTNAME As String = "Sn"
    '   名前
    Public Const ITEM_NAME_FIRSTNAME As String = "givenName"
    'E-mail
    Public Const ITEM_NAME_EMAIL As String = "mail"
    '   E-mail   (ver.1.1.6.2対応)
    Public Const ITEM_NAME_EMAILBOX As String = "rfc822Mailbox"
    '   FAX責任者名
    Public Const ITEM_NAME_FAXNO As String = "facsimiletelephoneNumber"
    '   組織単位
    Public Const ITEM_NAME_ORGANIZATION As String = "Ou"
    '   部
    Public Const ITEM_NAME_DEPARTMENT As String = "department"

#End Region

#Region " メンバー変数 "        '################################################################################
    '   メンバー変数                                                                                    '
    '################################################################################
    Private myCultureInfo As New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)
    ''' <summary>
    ''' Set at the start of each ToArray call; its count fixes the number of table rows, and each
    ''' item's ItemName and NULL flag drive setDataArray and chkLastEditDataArray.
    ''' </summary>
    Private mySearchItemDataCollection As CSearchItemDataCollection
    ''' <summary>
    ''' Code page handed to Encoding.GetEncoding for Base64 values; an unknown number throws there,
    ''' and ToArray then returns 9.
    ''' </summary>
    Private myEncoding As Integer
    ''' <summary>
    ''' Row i belongs to item i of the collection; the column at GetUpperBound(1) is the entry being
    ''' filled, and earlier columns hold entries already accepted.
    ''' </summary>
    Private myDataArry As String(,)
    Private myLineArray As String()

#End Region

#Region " コンストラクタ "        '################################################################################
    '   コンストラクタ                                                                                      '
    '################################################################################


#End Region

#Region " メソッド "        '################################################################################
    '   メソッド                                                                                        '
    '################################################################################

    Friend Function ToArray(ByVal strLdifData As String, _
                            ByVal strLdifLineData As String(), _
                            ByVal objSearchItemDataCollection As CSearchItemDataCollection, _
                            ByVal intEncoding As Integer, _
                            ByRef strDataArry As String(,)) As Integer

        mySearchItemDataCollection = objSearchItemDataCollection
        myEncoding = intEncoding

        '   1件目かどうか
        Dim blnOneData As Boolean = True

        Try

            If strLdifLineData Is Nothing Then
                strDataArry = Nothing
                Return 9
            End If


            myLineArray = strLdifLineData
            '   仮作成 strLdifLineDataがきちんと行分割されている時は不要なようだが
            If myLineArray Is Nothing OrElse _
                myLineArray.GetUpperBound(0) < 5 Then
                ' With fewer than six elements, the whole text is split on line feeds instead; a
                ' Nothing strLdifData here throws and gives 9.
                myLineArray = strLdifData.Split(vbLf.ToCharArray)
            End If

            ReDim myDataArry(mySearchItemDataCollection.Count - 1, 0)
            Dim strTempArray As String() = Nothing
            Dim i As Integer
            For i = 0 To myLineArray.GetUpperBound(0)


                ' Empty lines are skipped, so only a "dn: " line ends an entry, never a blank
                ' line.
                If Not myLineArray(i) = "" Then

                    ' Both sides are upper-cased, so "dn: " and "DN: " both count, but only at the
                    ' very start of the line.
                    If myLineArray(i).ToUpper.IndexOf("dn: ".ToUpper) = 0 Then
                        '   "dn: "行は次のデータの始まりなので"dn: "行以降は次の行頭で格納をする。

                        If Not strTempArray Is Nothing Then
                            ' Lines seen before the first "dn: " line also arrive here as an
                            ' entry; if none of them match an item, every cell stays empty and the
                            ' column is rejected.
                            Call setDataArray(strTempArray)
                            If chkLastEditDataArray() = True Then

                                ReDim Preserve myDataArry(mySearchItemDataCollection.Count - 1, myDataArry.GetUpperBound(1) + 1)

                            Else
                                ' Rejected entry: the column is blanked so the next entry does not
                                ' inherit its values.
                                For j As Integer = 0 To mySearchItemDataCollection.Count - 1
                                    myDataArry(j, myDataArry.GetUpperBound(1)) = Nothing
                                Next
                            End If
                        End If

                        ' The dn line itself opens the new entry and only lands in the table if an
                        ' item is named "dn".
                        ReDim strTempArray(0)
                        strTempArray(0) = myLineArray(i)

                    Else

                        '   1行が複数行に分割されている場合の次行
                        If myLineArray(i).ToUpper.IndexOf(" ") = 0 Then
                            ' A line starting with a space continues the previous line, and its
                            ' leading space is cut before appending. A continuation line
                            ' that comes before any other line throws, and the result is 9.
                            If myLineArray(i).Length > 1 Then
                                strTempArray(strTempArray.GetUpperBound(0)) += myLineArray(i).Substring(1)
                            End If

                        Else
                            ' A plain line seen before any "dn: " line starts an entry of its own.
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

            If strTempArray Is Nothing Then
                strDataArry = Nothing
            Else

                Call setDataArray(strTempArray)
                If chkLastEditDataArray() = True Then

                    strDataArry = myDataArry

                Else

                    If myDataArry.GetUpperBound(1) = 0 Then

                        strDataArry = Nothing

                    Else

                        ' Example: "dn: a / cn: A / mail: x" then "dn: b / cn: B" with mail
                        ' required; the first is accepted at the second dn line and a column is
                        ' added, the second fails here, so the upper bound 1 drops to 0 and one
                        ' entry is returned.
                        ReDim Preserve myDataArry(mySearchItemDataCollection.Count - 1, myDataArry.GetUpperBound(1) - 1)

                        strDataArry = myDataArry

                    End If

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
    ''' Each line is tried against every item at line start, ignoring case; "name:: " marks a Base64
    ''' value decoded with myEncoding, and "name: " a plain value after the first ": ". The trailing
    ''' colon and space stop "mail" from matching "mailNickname: ". A later line for the same item
    ''' overwrites an earlier one.
    ''' </summary>
    Private Function setDataArray(ByVal strTempArray As String()) As Boolean

        Dim bytData As Byte()
        Dim i As Integer
        Dim intTempPoint As Integer
        For intTempPoint = 0 To strTempArray.GetUpperBound(0)
            For i = 0 To mySearchItemDataCollection.Count - 1
                If strTempArray(intTempPoint).ToUpper.IndexOf((mySearchItemDataCollection.Item(i).ItemName & ":: ").ToUpper) = 0 Then
                    '   値はBase64でエンコードされているので、デコードが必要
                    '   デコードした値を取り出す
                    myDataArry(i, myDataArry.GetUpperBound(1)) = strTempArray(intTempPoint).Substring(strTempArray(intTempPoint).IndexOf(":: ") + 3)
                    bytData = System.Convert.FromBase64String(myDataArry(i, myDataArry.GetUpperBound(1)))
                    myDataArry(i, myDataArry.GetUpperBound(1)) = System.Text.Encoding.GetEncoding(myEncoding).GetString(bytData)

                ElseIf strTempArray(intTempPoint).ToUpper.IndexOf((mySearchItemDataCollection.Item(i).ItemName & ": ").ToUpper) = 0 Then
                    myDataArry(i, myDataArry.GetUpperBound(1)) = strTempArray(intTempPoint).Substring(strTempArray(intTempPoint).IndexOf(": ") + 2)
                End If
            Next
        Next

    End Function

    ''' <summary>
    ''' False when every cell of the last column is empty, or when an empty cell belongs to an item
    ''' whose NULL is False; a Nothing cell equals "" in VB, so unwritten cells count as empty.
    ''' </summary>
    Private Function chkLastEditDataArray() As Boolean

        '   1件目作成中フラグがTrueでnullがあればfalse
        '　　1件目作成前であればtrue
        Dim blnOneFlg As Boolean = True
        '   nullがあればTrue
        Dim blnNull As Boolean = False

        '   必須チェック処理追加
        Dim i As Integer
        For i = 0 To mySearchItemDataCollection.Count - 1
            If myDataArry(i, myDataArry.GetUpperBound(1)) = "" Then
                If mySearchItemDataCollection.Item(i).NULL = False Then
                    blnNull = True
                End If
            Else
                blnOneFlg = False
            End If
        Next

        If blnNull = True Or blnOneFlg = True Then
            Return False
        Else
            Return True
        End If

    End Function

#End Region

#Region " プロパティ "        '################################################################################
    '   プロパティ                                                                                      '
    '################################################################################


#End Region


End Class
End Namespace
