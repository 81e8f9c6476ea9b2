' Imports two kinds of data from a TERRA device, each through its own fetch. GetAbbrData and
' GetTrackData call the KMPSDAOldDevice import component with a user name and password, then split
' the returned tab-separated text into a (column, row) array. ImportAbbr turns the rows after the
' first two into Email scan entries; it uses a header row just above the first real entry to find
' optional kana and daily-use columns, and setSearchKey derives each entry's search key.
' ImportTrack turns its table into track entries with a print limit. Both return the device's
' nonzero code unchanged, -1 on any exception, and 0 otherwise.
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports KMPSDAOldDevice
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports System
Imports Ime32Lib

Namespace Process.Device
    ''' <summary>
    ''' TERRAシータスモデルの装置設定値インポート処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TERRA

#Region "アドレス帳取得"
        ''' <summary>
        ''' Builds Email entries only: if Email is not requested, nothing is fetched from the
        ''' device, and the other send-mode options are never looked at.
        ''' </summary>
        Public Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                          ByVal strUserName As String, _
                                          ByVal strPassWord As String, _
                                          ByRef objAbbrDataCollection As CAbbrCollection, _
                                          ByVal objAbbrRequestItems As CAbbrRequestItems, ByVal handle As IntPtr) As Integer

            Dim strDataArray As String(,) = Nothing ' CSVデータの内容を格納する
            Dim intRetVal As Integer ' 処理実行結果格納用
            Dim i As Integer
            Dim intFirstAbbr As Integer
            Dim index As Integer
            Dim maxFirstAbbr As Integer
            Dim tmp As String
            Dim lpAbbr As CAbbr

            ' -1 means no entry row has been seen yet; it is set once, to the row just above the
            ' first entry, and then kept for every later row.
            intFirstAbbr = -1 '初期化

            Try
                ' E-mail データが不要なら終了
                If objAbbrRequestItems.SendModeOptions.Email = False Then
                    ' Returns success without contacting the device and without adding anything to
                    ' the collection.
                    Return 0
                End If

                intRetVal = GetAbbrData(strIPAddress, _
                                      strUserName, _
                                      strPassWord, _
                                      strDataArray)

                ' A nonzero fetch result is returned before any row is read.
                If intRetVal <> 0 Then
                    Return intRetVal
                End If

                ' Rows 0 and 1 are never turned into entries.
                For i = 2 To strDataArray.GetUpperBound(1)
                    ' A row is an entry when column 0 is not empty and does not start with "#"; a
                    ' "#" elsewhere in the name is allowed.
                    If strDataArray(0, i) <> "" AndAlso strDataArray(0, i).IndexOf("#"c) <> 0 Then
                        ' E-mail の1番目位置を記
                        If intFirstAbbr = -1 Then
                            ' Example: if the first entry sits at row 5, row 4 is taken as the
                            ' header row that names the optional columns for all entries.
                            intFirstAbbr = i - 1
                        End If

                        ''メニュー
                        ''  0 Fax
                        ''  1 IFAX
                        ''  2 Email
                        ''  3 スキャントゥ
                        ''    0 SMB
                        ''    1 FTP
                        ''Status
                        ''  1 有効
                        ''  0 無効
                        lpAbbr = New CAbbr
                        With lpAbbr
                            ' よく使うかの検索用
                            index = -1
                            ' index and maxFirstAbbr are reset for each row, but they are
                            ' recomputed from the same header row, so every entry gets the same
                            ' column choice.
                            maxFirstAbbr = -1

                            ' With at least three columns, header column 2 can name the kana or
                            ' daily-use column; with at least four, header column 3 can also name
                            ' the daily-use column.
                            If strDataArray.GetUpperBound(0) > 1 Then
                                If strDataArray.GetUpperBound(0) > 2 Then
                                    If strDataArray(3, intFirstAbbr) <> "" Then
                                        If strDataArray(3, intFirstAbbr).ToUpper() = "DAILY USE" Then
                                            maxFirstAbbr = 3
                                        End If
                                    End If
                                End If
                                'よく使う
                                If strDataArray(2, intFirstAbbr) <> "" Then
                                    tmp = strDataArray(2, intFirstAbbr).ToUpper()
                                    If tmp = "KANA" Then
                                        ' A "KANA" header makes column 2 the source of the search
                                        ' key's first character.
                                        index = 2
                                    ElseIf tmp = "DAILY USE" Then
                                        ' If both header cells read "DAILY USE", column 2 wins,
                                        ' because it is checked after column 3.
                                        maxFirstAbbr = 2
                                    End If
                                End If
                            End If
                            ' Daily use is set only when such a column exists and the entry's cell
                            ' in it is exactly "1"; the search key is set the same way on both
                            ' branches.
                            If maxFirstAbbr <> -1 AndAlso strDataArray(maxFirstAbbr, i) = "1" Then
                                .IsWellUse = True
                                setSearchKey(lpAbbr, strDataArray, index, i, handle, objAbbrRequestItems.SendModeOptions.IsJapan)
                            Else
                                setSearchKey(lpAbbr, strDataArray, index, i, handle, objAbbrRequestItems.SendModeOptions.IsJapan)
                            End If

                            .Name = strDataArray(0, i)

                            With .SendConfiguration
                                .SendGroup = "Scan"
                                With .AddressInfo
                                    .SendMode = "Email"
                                    With .EmailMode
                                        ' Column 1 holds the e-mail address, and column 0 gives
                                        ' the entry's name.
                                        .ToInfo = strDataArray(1, i)
                                    End With
                                End With
                            End With
                        End With
                        ' A fresh CAbbr is added for every entry row.
                        objAbbrDataCollection.Add(lpAbbr)
                    End If
                Next

                ' 0 is returned after the full pass, even if no row qualified.
                Return 0
            Catch ex As Exception
                'ログへ出力してもいい
                Return -1
            Finally
                strDataArray = Nothing

            End Try
        End Function
#End Region

#Region "トラック取得"
        ''' <summary>
        ''' Rows from index 2 with a non-empty column 0 each become one CTrackInfo: column 0 is the
        ''' track password, column 1 its name, and column 2 its total print limit.
        ''' </summary>
        Public Shared Function ImportTrack(ByVal strIPAddress As String, _
                                           ByVal strUserName As String, _
                                           ByVal strPassWord As String, _
                                           ByRef objTrackInfoCollection As CTrackInfoCollection, _
                                           ByVal objTrackRequestItems As CTrackRequestItems) As Integer

            Dim strDataArray As String(,) = Nothing
            Dim intRetVal As Integer
            Dim i As Integer
            Dim lpTrack As CTrackInfo

            Try
                intRetVal = GetTrackData(strIPAddress, _
                                         strUserName, _
                                         strPassWord, _
                                         strDataArray)

                ' A nonzero fetch result is returned before any track is built.
                If intRetVal <> 0 Then
                    Return intRetVal
                End If
                For i = 2 To strDataArray.GetUpperBound(1)
                    If strDataArray(0, i) <> "" Then
                        lpTrack = New CTrackInfo
                        With lpTrack.TrackSetting
                            .TrackPassword = strDataArray(0, i)
                            .TrackName = strDataArray(1, i)
                            ' An empty or non-numeric limit cell turns the limit off with "0";
                            ' LimitOn holds the text of a Boolean, "True" or "False".
                            If strDataArray(2, i) = "" Then
                                .TotalPrint.LimitOn = CStr(False)
                                .TotalPrint.Limit = "0"
                            ElseIf IsNumeric(strDataArray(2, i)) Then
                                .TotalPrint.LimitOn = CStr(True)
                                ' A numeric cell is converted through Long, so "150" stays "150"
                                ' and "12.6" rounds to "13"; a value outside the Long range raises
                                ' an error, and the import then returns -1.
                                .TotalPrint.Limit = CLng(strDataArray(2, i)).ToString
                            Else
                                .TotalPrint.LimitOn = CStr(False)
                                .TotalPrint.Limit = "0"
                            End If
                        End With
                        ' A new CTrackInfo is added for each qualifying row.
                        objTrackInfoCollection.Add(lpTrack)
                    End If
                Next

                Return 0
            Catch ex As Exception
                ' Tracks added before an exception stay in the caller's collection.
                Return -1
            Finally
                strDataArray = Nothing
            End Try
        End Function
#End Region

#Region "装置で登録されているトラック取得"
        ''' <summary>
        ''' TERRAに登録されているデータを取得
        ''' </summary>
        ''' <param name="strIPAddress">装置IPアドレス</param>
        ''' <param name="strDataArray">CSVデータ記録用配列</param>
        ''' <returns>0:成功,1より大きい:失敗</returns>
        ''' <remarks></remarks>
        Private Shared Function GetTrackData(ByVal strIPAddress As String, _
                                             ByVal strUserName As String, _
                                             ByVal strPassWord As String, _
                                             ByRef strDataArray As String(,)) As Integer
            Dim strText As String = ""
            Dim lpMFP As CImport
            Dim ret As Integer

            ' A new import component is created for each call and released right after the read.
            lpMFP = New CImportClass()
            ' Reads the track list with the user name and password; the text comes back through
            ' strText, and 0 means success.
            ret = lpMFP.Import_TERRA_Track(strIPAddress, strUserName, strPassWord, strText)
            lpMFP = Nothing

            If ret <> 0 Then
                Return ret
            End If

            ' The tab-separated text is split into the (column, row) table that ImportTrack reads.
            CConvText.ToArray(strText, vbTab, strDataArray)

            Return 0
        End Function
#End Region

#Region "装置で登録されているアドレス帳取得"
        ''' <summary>
        ''' TERRAに登録されているアドレス帳を取得
        ''' </summary>
        ''' <param name="strIPAddress">装置IPアドレス</param>
        ''' <param name="strDataArray">CSVデータ記録用配列</param>
        ''' <returns>0:成功,1より大きい:失敗</returns>
        ''' <remarks></remarks>
        Private Shared Function GetAbbrData(ByVal strIPAddress As String, _
                                             ByVal strUserName As String, _
                                             ByVal strPassWord As String, _
                                             ByRef strDataArray As String(,)) As Integer
            Dim strText As String = ""
            Dim lpMFP As CImport
            Dim ret As Integer

            ' A new import component is created for each call and released right after the read.
            lpMFP = New CImportClass()
            ' Reads the address book with the user name and password; the text comes back through
            ' strText.
            ret = lpMFP.Import_TERRA_Abbr(strIPAddress, strUserName, strPassWord, strText)
            lpMFP = Nothing

            If ret <> 0 Then
                Return ret
            End If

            ' The tab-separated text is split into the (column, row) table that ImportAbbr reads.
            CConvText.ToArray(strText, vbTab, strDataArray)

            Return 0
        End Function
#End Region

        ''' <summary>
        ''' Here kana is a column number, or -1 when no kana column was found, and index is the row.
        ''' The key defaults to "Other" and is replaced only when the kana column exists and its
        ''' cell in this row is filled.
        ''' </summary>
        Private Shared Sub setSearchKey(ByVal abbr As CAbbr, ByVal array As String(,), ByVal kana As Integer, ByVal index As Integer, ByVal handle As IntPtr, ByVal isJapan As Boolean)
            With abbr
                .SearchKey = "Other"
                If kana <> -1 AndAlso array(kana, index) <> "" Then
                    ' Only the first character is used. For example, a kana cell "Yamada" passes
                    ' just "Y" to GetSearchKey.
                    .SearchKey = SearchKeySetting.GetSearchKey(handle, array(kana, index).Substring(0, 1), isJapan)
                End If
            End With
        End Sub
    End Class
End Namespace
