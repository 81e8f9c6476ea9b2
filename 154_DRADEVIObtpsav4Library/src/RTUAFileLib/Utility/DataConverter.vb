' Converts between the tab-separated user-authentication text format and in-memory user data, in
' both directions. On reading, the text is split into a column-by-row grid by strFileToArray, and
' each '#UserAuth' marker row hands the rows after it to ToUserList. ToUserList matches header
' names to file columns and adds one UserData per non-empty card ID to the caller's list.
' ToUserList and ToTrackList both return the last row they handled, so the caller's scan resumes
' on the next '#' section marker. On writing, ColUserToStrText and ColTrackToStrText append a
' marker line, two header lines and one tab-terminated row per Hashtable to a StringBuilder, with
' type names mapped through CardTypeConvert and BioTypeConvert.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Data

Namespace RTUAFileLib.Utility
    ''' <summary>
    ''' 共有処理クラス
    ''' </summary>
    Public Class DataConverter

        ''' <summary>
        ''' Parses the whole text once and scans column 0 of every row for the '#UserAuth' marker;
        ''' the rows of each marked section are added to userList by ToUserList. Entries already in
        ''' userList are kept, and they count toward the emptiness check at the end.
        ''' </summary>
        Public Shared Sub SetUserDataFromTextData(textData As String, userList As List(Of UserData))

            Dim CSVdataArray As String(,) = New String(-1, -1) {}
            Dim CSVTitleArray As String(,) = New String(-1, -1) {}
            Dim strTitleLine As String = ""
            Dim i As Integer = 0

            ' The grid has 256 columns and one row per text line, with trailing empty lines
            ' removed; cells past a line's last field stay Nothing.
            strFileToArray(textData, vbTab, CSVdataArray)

            strFileToArray(RTUAFileLibConst.TITLE_USERAUTH_1, vbTab, CSVTitleArray)

            ' タイトル＆CSVデータに読み込む
            ' #UserAuth識別
            Do
                ' The marker only has to appear somewhere in column 0. A marker on the last row is
                ' ignored because no header row can follow it. ToUserList returns the last row it
                ' handled, so the i += 1 below resumes on the next unread row: data ending at row
                ' 5 with '#Track' on row 6 returns 5, and the scan next checks row 6.
                If getStrAryItem(CSVdataArray(0, i)).IndexOf(RTUAFileLibConst.TRIGGER_USERAUTH) <> -1 AndAlso i < UBound(CSVdataArray, 2) Then
                    i = ToUserList(CSVdataArray, userList, i + 1)
                End If
                i += 1
            Loop While i <= UBound(CSVdataArray, 2)

            ' Empty text still yields grid row 0, so the loop runs once, finds no marker and ends
            ' here with NoDataException; sections whose rows have no card IDs also add nothing.
            If userList.Count = 0 Then
                Throw New NoDataException
            End If

        End Sub

        ''' <summary>テキストデータをUserData.Listに変換</summary>
        ''' <param name="arrayData"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        Public Shared Function ToUserList(ByVal arrayData As String(,), ByVal userList As List(Of UserData), ByVal intRow As Integer) As Integer
            ' Holds the names seen in this section only; each call starts a fresh collection, so
            ' the same name may appear again in a different '#UserAuth' section. intRow must point
            ' at the header row that follows the marker.
            Dim strDuplicateCheck As Specialized.StringCollection = New Specialized.StringCollection

            ' A '#' right after the marker means the section has no header. Returning intRow - 1
            ' makes the caller's increment land on this '#' row, so it is examined as a new
            ' marker.
            If Microsoft.VisualBasic.Left(getStrAryItem(arrayData(0, intRow)), 1) = RTUAFileLibConst.TRIGGER_MARK Then
                Return intRow - 1
            End If

            Dim CSVTitleArray As String(,) = New String(-1, -1) {}
            Dim arrayTitlelMap As String()

            'CSVの行（３行目）と比較
            strFileToArray(RTUAFileLibConst.TITLE_USERAUTH_1, vbTab, CSVTitleArray)
            ' The known header list parses into a 256-column grid, with the 21 TITLE_USERAUTH_1
            ' names in row 0 and Nothing elsewhere, so the map has one slot per position in that
            ' list.
            ReDim arrayTitlelMap(CSVTitleArray.GetLength(0) - 1)

            'マップ配列初期化
            For index As Integer = 0 To arrayTitlelMap.Length - 1
                arrayTitlelMap(index) = Nothing
            Next

            '存在するヘッダをマッピングする。
            For rowIndex As Integer = 0 To arrayTitlelMap.Length - 1
                ' Sets arrayTitlelMap(k) to the file column, as text, whose header matches the
                ' k-th known name, ignoring case; rowIndex walks the file's columns. A header row
                ' 'UserName<TAB>CardID1' sets map(1) = "0" and map(9) = "1". If a name appears in
                ' two columns, the rightmost one wins, because later matches overwrite earlier
                ' ones.
                For colIndex As Integer = 0 To arrayTitlelMap.Length - 1
                    If CSVTitleArray(colIndex, 0) <> Nothing Then
                        If getStrAryItem(arrayData(rowIndex, intRow)).ToUpper = CSVTitleArray(colIndex, 0).ToUpper Then
                            arrayTitlelMap(colIndex) = rowIndex.ToString()
                        End If
                    End If
                Next colIndex
            Next rowIndex

            ' Skips the header row and the column-description row the writer puts after it
            ' (TITLE_USERAUTH_2), landing on the first data row.
            intRow += 2
            While intRow <= arrayData.GetUpperBound(1)

                ' A '#' row starts the next section, and stepping back one keeps the caller's
                ' increment from skipping it. Running off the end instead returns UBound + 1,
                ' which ends the caller's loop.
                If Microsoft.VisualBasic.Left(getStrAryItem(arrayData(0, intRow)), 1) = RTUAFileLibConst.TRIGGER_MARK Then
                    intRow -= 1
                    Exit While
                End If

                Dim bDuplicateCount As Integer = 0
                ' Map positions 1 and 8 to 13 are UserName, CardType1, CardID1, CardType2,
                ' CardID2, CardType3 and CardID3, in TITLE_USERAUTH_1 order.
                Dim userName As String = getStrAryItem(arrayData(CInt(arrayTitlelMap(1)), intRow))
                ''同じバンドのUserName重複チェック用(Bug1703)
                strDuplicateCheck.Add(userName)
                ' The name is added before the scan, so the first match is the row itself. A
                ' second match means an earlier row of this section used the same name, and the
                ' whole read fails with DataFormatException. Empty names are checked too, so two
                ' rows with a blank UserName also fail.
                For Each ds As String In strDuplicateCheck
                    If userName.Equals(ds) Then
                        bDuplicateCount = bDuplicateCount + 1
                    End If
                    If (bDuplicateCount > 1) Then
                        '重複したユーザー名が発生した場合はエラ-とする。
                        Throw New DataFormatException
                    End If
                Next
                ' bioCount ends up as the number of non-empty card ID cells among the three slots,
                ' and it decides whether display names get a slot suffix.
                Dim bioCount As Integer = 0
                Dim listCardIds As Specialized.StringCollection = New Specialized.StringCollection
                Dim listCardTypes As Specialized.StringCollection = New Specialized.StringCollection
                listCardTypes.Add(getStrAryItem(arrayData(CInt(arrayTitlelMap(8)), intRow)))
                listCardIds.Add(getStrAryItem(arrayData(CInt(arrayTitlelMap(9)), intRow)))
                listCardTypes.Add(getStrAryItem(arrayData(CInt(arrayTitlelMap(10)), intRow)))
                listCardIds.Add(getStrAryItem(arrayData(CInt(arrayTitlelMap(11)), intRow)))
                listCardTypes.Add(getStrAryItem(arrayData(CInt(arrayTitlelMap(12)), intRow)))
                listCardIds.Add(getStrAryItem(arrayData(CInt(arrayTitlelMap(13)), intRow)))

                If getStrAryItem(arrayData(CInt(arrayTitlelMap(9)), intRow)) <> "" Then
                    bioCount += 1
                End If

                If getStrAryItem(arrayData(CInt(arrayTitlelMap(11)), intRow)) <> "" Then
                    bioCount += 1
                End If

                If getStrAryItem(arrayData(CInt(arrayTitlelMap(13)), intRow)) <> "" Then
                    bioCount += 1
                End If


                ' Creates one UserData per non-empty card ID, each with its own slot's card type;
                ' a row with no card IDs adds no entry.
                For index As Integer = 0 To 2
                    If Not listCardIds(index) Is Nothing Then
                        If Not "".Equals(listCardIds(index)) Then
                            Dim newCardId As New UserData
                            newCardId.UserName = userName

                            ' The suffix is used only when the row has two or more card IDs, and
                            ' it is the slot number rather than a running count: 'user1' with
                            ' CardID1 and CardID3 set gives 'user1:1' and 'user1:3'.
                            If bioCount <= 1 Then
                                newCardId.DisplayUserName = userName
                            Else
                                newCardId.DisplayUserName = userName + ":" + (index + 1).ToString()
                            End If


                            newCardId.CardID = listCardIds(index)

                            ' The card type is stored exactly as the file spells it;
                            ' CardTypeConvert is applied only when producing output.
                            newCardId.CardType = listCardTypes(index)
                            userList.Add(newCardId)
                        End If
                    End If
                Next

                intRow += 1
            End While

            Return intRow

        End Function

        ''' <summary>テキストデータをTrack.Listに変換</summary>
        ''' <param name="arrayData"></param>
        ''' <returns></returns>
        Public Shared Function ToTrackList(ByVal arrayData As String(,), ByVal intRow As Integer) As Integer

            ' Uses the same entry and return conventions as ToUserList. intRow is the header row
            ' after '#Track', and a '#' there returns intRow - 1. Otherwise the scan skips both
            ' header rows and stops just before the next '#' row or past the last row, returning
            ' only that row index.
            If Microsoft.VisualBasic.Left(getStrAryItem(arrayData(0, intRow)), 1) = RTUAFileLibConst.TRIGGER_MARK Then
                Return intRow - 1
            End If

            Dim CSVTitleArray As String(,) = New String(-1, -1) {}
            Dim arrayTitlelMap As String()

            'CSVの行（３行目）と比較
            strFileToArray(RTUAFileLibConst.TITLE_TRACK_1, vbTab, CSVTitleArray)
            ' The header mapping mirrors ToUserList, here against the four TITLE_TRACK_1 names.
            ReDim arrayTitlelMap(CSVTitleArray.GetLength(0) - 1)


            'マップ配列初期化
            For rowIndex As Integer = 0 To arrayTitlelMap.Length - 1
                arrayTitlelMap(rowIndex) = CStr(Nothing)
            Next

            '存在するヘッダをマッピングする。
            For rowIndex As Integer = 0 To arrayTitlelMap.Length - 1
                For colIndex As Integer = 0 To arrayTitlelMap.Length - 1
                    If CSVTitleArray(colIndex, 0) <> Nothing Then
                        If getStrAryItem(arrayData(rowIndex, intRow)).ToUpper = CSVTitleArray(colIndex, 0).ToUpper Then
                            arrayTitlelMap(colIndex) = rowIndex.ToString()
                        End If
                    End If
                Next colIndex
            Next rowIndex

            intRow += 2
            While intRow <= arrayData.GetUpperBound(1)

                If Microsoft.VisualBasic.Left(getStrAryItem(arrayData(0, intRow)), 1) = RTUAFileLibConst.TRIGGER_MARK Then
                    intRow -= 1
                    Exit While
                End If

                intRow += 1
            End While

            Return intRow
        End Function

        ''' <summary>ColUserをテキストに変換</summary>
        ''' <param name="colUser">colUser</param>
        ''' <param name="stbText">テキスト</param>
        Public Shared Sub ColUserToStrText(ByVal colUser As List(Of Hashtable), ByRef stbText As System.Text.StringBuilder, strBioGroupNumber As String)

            ' Appends to the caller's builder without clearing it, so sections pile up in call
            ' order. The keys read are UserName, ReferLevel, CardId, CardType, BioData, BioData2
            ' and BioType, and a missing key reads as Nothing from the Hashtable.
            Dim strLines As String() = Nothing

            strLines = New String(2) {}

            ''Userの追記
            ''#UserAuth行を設定
            stbText.Append(RTUAFileLibConst.TRIGGER_USERAUTH)
            ' Each row gets 21 fields in TITLE_USERAUTH_1 order, and every field is followed by a
            ' tab, so rows end in a tab before the newline. Reading back, that tab only adds an
            ' empty trailing column. Rows end in CRLF on every platform, as strFileToArray splits on it.
            stbText.Append(vbCrLf)

            ''ヘッダー1行目を設定
            stbText.Append(RTUAFileLibConst.TITLE_USERAUTH_1)
            stbText.Append(vbCrLf)
            stbText.Append(RTUAFileLibConst.TITLE_USERAUTH_2)
            stbText.Append(vbCrLf)

            ' An empty list still writes the marker and both header lines, which ToUserList reads
            ' back as a section with no data rows.
            If 0 < colUser.Count Then
                For index As Integer = 0 To colUser.Count - 1
                    With colUser(index)
                        'TrackName
                        stbText.Append(vbTab)
                        'User
                        stbText.Append(.Item("UserName"))
                        stbText.Append(vbTab)
                        'Description
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'ServerName
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'UserPassword
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'MailAddress
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'BoxLimitCount
                        stbText.Append("")
                        stbText.Append(vbTab)

                        ' RefLevel falls back to "0" when the key is missing or its text is empty.
                        If (.Item("ReferLevel") IsNot Nothing) Then

                            If 0 < .Item("ReferLevel").ToString.Length Then
                                'RefLevel
                                stbText.Append(.Item("ReferLevel"))
                                stbText.Append(vbTab)
                            Else
                                stbText.Append("0")
                                stbText.Append(vbTab)
                            End If

                        Else

                            stbText.Append("0")
                            stbText.Append(vbTab)

                        End If

                        ' Only card slot 1 is ever filled, and only when both the converted
                        ' CardType and CardId are non-empty; otherwise both cells stay empty so
                        ' the pair stays aligned. CardType 'Mifare' with CardId '0123' writes
                        ' 'TypeA', then '0123'. CardType is read with ToString whenever CardId is
                        ' present, so that key must exist alongside it.
                        If (.Item("CardId") IsNot Nothing) Then


                            If (0 < CardTypeConvert(.Item("CardType").ToString).Length) And (0 < .Item("CardId").ToString.Length) Then
                                'CardType1
                                stbText.Append(CardTypeConvert(.Item("CardType").ToString))
                                stbText.Append(vbTab)
                                'CardID1
                                stbText.Append(.Item("CardId"))
                                stbText.Append(vbTab)
                            Else
                                'CardType1
                                stbText.Append("")
                                stbText.Append(vbTab)
                                'CardID1
                                stbText.Append("")
                                stbText.Append(vbTab)
                            End If

                        Else
                            'CardType1
                            stbText.Append("")
                            stbText.Append(vbTab)
                            'CardID1
                            stbText.Append("")
                            stbText.Append(vbTab)

                        End If
                        'CardType2
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'CardID2
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'CardType3
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'CardID3
                        stbText.Append("")
                        stbText.Append(vbTab)

                        ' BioGroupNo gets strBioGroupNumber only when BioData is non-empty. The
                        ' device text comes from BioTypeConvert ('Au101' becomes 'AU-101'), and
                        ' the BioType cell is always "0". Both empty branches write the same four
                        ' tabbed cells, which keeps the field count fixed.
                        If (.Item("BioData") IsNot Nothing) Then


                            If 0 < .Item("BioData").ToString.Length Then
                                'BioGroupNo
                                stbText.Append(strBioGroupNumber)
                                stbText.Append(vbTab)
                                'BioDevice1
                                stbText.Append(BioTypeConvert(.Item("BioType").ToString))
                                stbText.Append(vbTab)
                                'BioType1
                                stbText.Append("0")
                                stbText.Append(vbTab)
                                'BioInfo1
                                stbText.Append(.Item("BioData"))
                                stbText.Append(vbTab)
                            Else

                                ''BioGroupNo
                                stbText.Append("")
                                stbText.Append(vbTab)

                                'BioDevice1
                                stbText.Append("")
                                stbText.Append(vbTab)

                                'BioType1
                                stbText.Append("")
                                stbText.Append(vbTab)

                                'BioInfo1
                                stbText.Append("")
                                stbText.Append(vbTab)

                            End If
                        Else


                            ''BioGroupNo
                            stbText.Append("")
                            stbText.Append(vbTab)

                            'BioDevice1
                            stbText.Append("")
                            stbText.Append(vbTab)

                            'BioType1
                            stbText.Append("")
                            stbText.Append(vbTab)

                            'BioInfo1
                            stbText.Append("")
                            stbText.Append(vbTab)
                        End If

                        ' The second bio set reuses the same BioType key for its device and has no
                        ' group-number cell of its own.
                        If (.Item("BioData2") IsNot Nothing) Then


                            If 0 < .Item("BioData2").ToString.Length Then

                                'BioDevice2
                                stbText.Append(BioTypeConvert(.Item("BioType").ToString))
                                stbText.Append(vbTab)
                                'BioType2
                                stbText.Append("0")
                                stbText.Append(vbTab)
                                'BioInfo2
                                stbText.Append(.Item("BioData2"))
                                stbText.Append(vbTab)
                            Else
                                'BioDevice2
                                stbText.Append("")
                                stbText.Append(vbTab)
                                'BioType2
                                stbText.Append("")
                                stbText.Append(vbTab)
                                'BioInfo2
                                stbText.Append("")
                                stbText.Append(vbTab)
                            End If
                        Else
                            'BioDevice2
                            stbText.Append("")
                            stbText.Append(vbTab)
                            'BioType2
                            stbText.Append("")
                            stbText.Append(vbTab)
                            'BioInfo2
                            stbText.Append("")
                            stbText.Append(vbTab)
                        End If
                        stbText.Append(vbCrLf)

                    End With
                Next
            End If

        End Sub

        ''' <summary>ColTrackをテキストに変換</summary>
        ''' <param name="colTrack">colTrack</param>
        ''' <param name="stbText">テキスト</param>
        Public Shared Sub ColTrackToStrText(ByVal colTrack As List(Of Hashtable), ByRef stbText As System.Text.StringBuilder)

            ''#Track行を設定
            stbText.Append(RTUAFileLibConst.TRIGGER_TRACK)
            ' Uses the same layout as the user section: marker line, names line, description line,
            ' then data rows.
            stbText.Append(vbCrLf)

            ''ヘッダー1行目を設定
            stbText.Append(RTUAFileLibConst.TITLE_TRACK_1)
            stbText.Append(vbCrLf)
            stbText.Append(RTUAFileLibConst.TITLE_TRACK_2)
            stbText.Append(vbCrLf)

            ' Each entry yields a row of four empty tab-terminated cells, one per TITLE_TRACK_1
            ' column, whatever its Hashtable holds.
            If 0 < colTrack.Count Then
                For index As Integer = 0 To colTrack.Count - 1
                    With colTrack(index)
                        'ParentTrackName
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'TrackName
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'Description
                        stbText.Append("")
                        stbText.Append(vbTab)
                        'BoxLimitCount
                        stbText.Append("")
                        stbText.Append(vbTab)
                        stbText.Append(vbCrLf)

                    End With
                Next
            End If

        End Sub

        ''' <summary>UserListを画面用配列(3x1)に変換</summary>
        ''' <param name="userList">List<UserData></param>
        ''' <returns>画面用配列(3x1)</returns>
        Public Shared Function UserListToArray(ByVal userList As List(Of UserData)) As String(,)
            ' Builds a 3-by-N grid indexed (field, user): row 0 holds UserName (not
            ' DisplayUserName), row 1 CardID and row 2 the converted card type. An empty list
            ' gives an upper bound of -1 in the second dimension, which is a 3-by-0 array.
            Dim conUser As String(,)
            Dim index As Integer
            Dim userDataIndex As Integer
            userDataIndex = userList.Count
            ''２次元配列（ユーザー名、CardID, Cardモード)
            ReDim conUser(2, userDataIndex - 1)

            For index = 0 To userDataIndex - 1
                conUser(0, index) = userList(index).UserName
                conUser(1, index) = userList(index).CardID
                conUser(2, index) = CardTypeConvert(userList(index).CardType)
            Next

            Return conUser
        End Function


        ''' <summary>文字列の読み込み</summary>
        ''' <param name="strData">読み込む文字列</param>
        ''' <param name="strDelimiter">区切り文字(1文字のみ復数不可)</param>
        ''' <param name="strDataArray">0スタートの配列に格納 解凍後の文字列格納(2次元配列)</param>
        ''' <param name="blnDoubleQuotation">囲い文字のキャンセル(False=キャンセルOFF)</param>
        ''' <remarks>セルに""が無ければ囲い文字は無視される</remarks>
        Private Shared Sub strFileToArray(ByVal strData As String, ByVal strDelimiter As String, ByRef strDataArray As String(,), Optional ByVal blnDoubleQuotation As Boolean = True)

            ''データー格納用配列用
            Const UBMax = 255

            ' Two passes share one state machine. blnDouFlg2 means the parser is inside a quoted
            ' field. blnDouFlg means the next character was already consumed and must be skipped:
            ' the second quote of an escaped pair, the quote that opens a field, or the LF of a
            ' CRLF. The first pass only counts rows to size the grid, and the second pass fills
            ' it.
            Dim blnDouFlg As Boolean    '' "..."の状態を表すフラグ(True="で囲われた状態中)
            Dim blnDouFlg2 As Boolean   '' "であることを示す
            Dim blnLastFlg As Boolean   ''文末確認用

            ''カウンター
            Dim lngFindCnt As Integer       ''行数のカウント数設定用
            Dim lngArrayCnt As Integer      ''区切り文字のカウント数格納

            ''カウント関連
            Dim ii As Integer   ''カウンタ変数

            ''データーの要素数・行数
            Dim varX As Integer
            Dim varY As Integer


            '----前準備----
            blnDouFlg = False      ''初期化

            '行数をカウント
            For ii = 1 To Len(strData) - 1
                If blnDouFlg Then
                    blnDouFlg = False
                ElseIf blnDouFlg2 Then
                    If Mid(strData, ii, 2) = """""" Then
                        blnDouFlg = True
                    ElseIf Mid(strData, ii, 2) = """" & strDelimiter Then
                        blnDouFlg2 = False
                    ElseIf Mid(strData, ii, 3) = """" & vbCrLf Then
                        blnDouFlg2 = False
                    End If
                ElseIf Mid(strData, ii, 1) = strDelimiter Then
                    lngArrayCnt = lngArrayCnt + 1
                    If Mid(strData, ii, 2) = strDelimiter & """" And blnDoubleQuotation Then
                        blnDouFlg = True
                        blnDouFlg2 = True
                    End If
                ElseIf Mid(strData, ii, 2) = vbCrLf Then
                    ' Each CRLF outside quotes adds a row, so 'a<CRLF>b<CRLF>' sizes rows 0 to 2
                    ' before the trailing-row trim.
                    lngFindCnt = lngFindCnt + 1
                    lngArrayCnt = 0
                    blnDouFlg = True
                End If
            Next ii

            '----配列の初期化----
            ''配列を初期化
            ReDim strDataArray(UBMax, lngFindCnt)

            'データーを読み込む
            blnDouFlg2 = False      ''初期化
            ' The grid is (column, row) with 256 columns (0 to UBMax), so a line may hold at most
            ' 256 fields. Rows form the last dimension so that ReDim Preserve below can shrink
            ' them, since Preserve can only resize the last dimension.
            blnDouFlg = False      ''初期化
            For ii = 1 To Len(strData)
                If blnDouFlg Then
                    blnDouFlg = False
                ElseIf blnDouFlg2 Then
                    ' Inside quotes, a doubled quote appends one quote and skips the other. A
                    ' quote followed by a delimiter or CRLF closes the field without being
                    ' appended, and that delimiter or CRLF is handled on the next character. A
                    ' delimiter or CRLF not preceded by a quote stays in the cell as text.
                    If Mid(strData, ii, 2) = """""" Then
                        strDataArray(varX, varY) = strDataArray(varX, varY) & Mid(strData, ii, 1)
                        blnDouFlg = True
                    ElseIf Mid(strData, ii, 2) = """" & strDelimiter Then
                        blnDouFlg2 = False
                    ElseIf Mid(strData, ii, 3) = """" & vbCrLf Then
                        blnDouFlg2 = False
                    Else
                        strDataArray(varX, varY) = strDataArray(varX, varY) & Mid(strData, ii, 1)
                    End If
                ElseIf Mid(strData, ii, 1) = strDelimiter Then
                    varX = varX + 1
                    ' Quoted mode starts only on a quote right after a delimiter, so a field in
                    ' column 0 is never parsed as quoted; its quotes are kept and handled by the
                    ' enclosing-quote removal below. 'a<TAB>"b<TAB>c"<TAB>d' gives the cells a,
                    ' b<TAB>c and d.
                    If Mid(strData, ii, 2) = strDelimiter & """" And blnDoubleQuotation Then
                        blnDouFlg = True
                        blnDouFlg2 = True
                    End If
                ElseIf Mid(strData, ii, 2) = vbCrLf Then
                    varY = varY + 1
                    varX = 0
                    blnDouFlg = True
                Else
                    strDataArray(varX, varY) = strDataArray(varX, varY) & Mid(strData, ii, 1)
                End If
            Next ii

            ''文末の逐行確認
            ''最終行は必ず存在する
            blnLastFlg = False    ''初期化
            ' Drops all-empty rows from the end, stopping at the first row with any non-empty
            ' cell. Nothing compares equal to "" here, so unfilled cells count as empty. Row 0 is
            ' never dropped, so at least one row remains; text ending in CRLF loses its empty last
            ' row.
            For varY = strDataArray.GetUpperBound(1) To 1 Step -1    ''降順
                For varX = 0 To strDataArray.GetUpperBound(0)
                    If strDataArray(varX, varY) <> "" Then blnLastFlg = True
                Next
                If blnLastFlg Then Exit For

                ReDim Preserve strDataArray(UBMax, varY - 1)
            Next

            ''囲い文字の削除
            For varY = 0 To strDataArray.GetUpperBound(1)
                ' Strips one pair of enclosing quotes from any cell of two or more characters that
                ' starts with a quote and has no other quote before its last character: '"abc"'
                ' becomes 'abc', while '"a"b"' is left as is. This also runs when
                ' blnDoubleQuotation is False.
                For varX = 0 To strDataArray.GetUpperBound(0)
                    If (strDataArray(varX, varY) IsNot Nothing) Then
                        If strDataArray(varX, varY).Length > 1 Then
                            If (strDataArray(varX, varY).IndexOf(""""c) = 0) Then
                                If strDataArray(varX, varY).IndexOf(""""c, 1) = (strDataArray(varX, varY).Length - 1) Then
                                    strDataArray(varX, varY) = strDataArray(varX, varY).Substring(1, strDataArray(varX, varY).Length - 2)
                                End If
                            End If
                        End If
                    End If
                Next
            Next

        End Sub

        ''' <summary>
        ''' Maps an unfilled grid cell (Nothing) to "", so callers can use ToUpper, IndexOf or Left
        ''' on any cell; every other value is returned unchanged.
        ''' </summary>
        Private Shared Function getStrAryItem(ByVal strItem As String) As String

            If strItem Is Nothing Then
                Return ""
            End If

            Return strItem
        End Function

        ''' <summary>
        ''' Turns internal card type names into the labels used in the file and on screen. Any other
        ''' value, including the labels themselves, is returned unchanged, so converting twice gives
        ''' the same text.
        ''' </summary>
        Public Shared Function CardTypeConvert(ByVal CardType As String) As String

            Select Case CardType
                Case "Felica"
                    Return "FeliCa"
                Case "Mifare"
                    Return "TypeA"
                Case "Hid"
                    Return "HID(Prox)"
                Case Else
                    Return CardType
            End Select

        End Function

        ''' <summary>
        ''' Same pattern for bio device names: 'Au101' and 'Au102' become 'AU-101' and 'AU-102', and
        ''' all other text passes through.
        ''' </summary>
        Public Shared Function BioTypeConvert(ByVal BioType As String) As String

            Select Case BioType
                Case "Au101"
                    Return "AU-101"
                Case "Au102"
                    Return "AU-102"
                Case Else
                    Return BioType
            End Select

        End Function

    End Class

End Namespace
