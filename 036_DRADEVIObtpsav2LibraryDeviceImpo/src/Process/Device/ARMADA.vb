' Reads an ARMADA device's address book as tab-separated text and turns its fax, e-mail, FTP and
' SMB entries into CAbbr objects added to the caller's collection. ImportAbbr calls GetData, which
' fetches the raw text through CImportClass and splits it into a two-dimensional array indexed as
' (column, row). ImportAbbr then walks the sections in a fixed order, using each section's header
' row to find where the next one starts. GetSearchKey converts a numeric search index into a
' search-key name. Which sections produce entries depends on the SendModeOptions flags.
Imports System.Data.OleDb

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileUtility

Namespace Process.Device

    ''' <summary>
    ''' (ARMADA用) データ取得クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ARMADA

#Region "定数/列挙定義(ARMADA用)"

        ' アドレス帳ヘッダー
        Private Const HEADER_ADD As String = "#AB_ADD"
        ''' <summary>
        ''' Each section of the data starts with a header row whose first cell holds one of the
        ''' HEADER_ values, followed by a title row laid out like the matching TITLE_ string.
        ''' ImportAbbr only compares the header cell and steps over the title row by adding 2 to the
        ''' header's row index.
        ''' </summary>
        Private Const TITLE_ADD As String = "#No." & vbTab & _
                                            "Name" & vbTab & _
                                            "Dial No." & vbTab & _
                                            "Character to serch"
        Private Const HEADER_GRP As String = "#AB_GRP"
        Private Const TITLE_GRP As String = "#No." & vbTab & _
                                            "Name" & vbTab & _
                                            "Abbr.No." & vbTab & _
                                            "i-FAX No."
        Private Const HEADER_PRG As String = "#AB_PRG"
        Private Const TITLE_PRG As String = "#No." & vbTab & _
                                            "Name" & vbTab & _
                                            "Group No." & vbTab & _
                                            "Abbr.No." & vbTab & _
                                            "Dial No." & vbTab & _
                                            "i-FAX No."
        Private Const HEADER_MAA As String = "#AB_MAA"
        Private Const TITLE_MAA As String = "#No." & vbTab & _
                                            "Name" & vbTab & _
                                            "E-Mail Address" & vbTab & _
                                            "Character to serch"
        Private Const HEADER_FTP As String = "#AB_FTP"
        Private Const TITLE_FTP As String = "#No." & vbTab & _
                                            "Name" & vbTab & _
                                            "Host address" & vbTab & _
                                            "File path" & vbTab & _
                                            "Login" & vbTab & _
                                            "Password" & vbTab & _
                                            "Anonymous" & vbTab & _
                                            "Proxy" & vbTab & _
                                            "PASV Mode" & vbTab & _
                                            "Port No." & vbTab & _
                                            "Character to serch"
        Private Const HEADER_SMB As String = "#AB_SMB"
        Private Const TITLE_SMB As String = "#No." & vbTab & _
                                            "Name" & vbTab & _
                                            "Host Name" & vbTab & _
                                            "Folder" & vbTab & _
                                            "User Name" & vbTab & _
                                            "Password" & vbTab & _
                                            "Character to serch"

        ' フィールド定義(個別アドレス)
        Private Const FIELD_ADD_NO As Integer = 0
        ''' <summary>
        ''' These are column indexes into the first dimension of the data array for rows of the
        ''' individual address section; the row index is always the second dimension.
        ''' </summary>
        Private Const FIELD_ADD_NAME As Integer = 1
        Private Const FIELD_ADD_DIALNO As Integer = 2
        Private Const FIELD_ADD_SEARCH As Integer = 3

        ' フィールド定義(グループ)
        Private Const FIELD_GRP_NO As Integer = 0
        Private Const FIELD_GRP_NAME As Integer = 1
        Private Const FIELD_GRP_ABBRNO As Integer = 2
        Private Const FIELD_GRP_IFAXNO As Integer = 3

        ' フィールド定義(プログラム)
        Private Const FIELD_PRG_NO As Integer = 0
        Private Const FIELD_PRG_NAME As Integer = 1
        Private Const FIELD_PRG_GROUPNO As Integer = 2
        Private Const FIELD_PRG_ABBRNO As Integer = 3
        Private Const FIELD_PRG_DIALNO As Integer = 4
        Private Const FIELD_PRG_IFAXNO As Integer = 5

        ' フィールド定義(最大配信)
        Private Const FIELD_MAA_NO As Integer = 0
        Private Const FIELD_MAA_NAME As Integer = 1
        Private Const FIELD_MAA_EMAILADDRESS As Integer = 2
        Private Const FIELD_MAA_SEARCH As Integer = 3

        ' フィールド定義(FTP)
        Private Const FIELD_FTP_NO As Integer = 0
        Private Const FIELD_FTP_NAME As Integer = 1
        Private Const FIELD_FTP_HOSTADDRESS As Integer = 2
        Private Const FIELD_FTP_FILEPATH As Integer = 3
        Private Const FIELD_FTP_LOGIN As Integer = 4
        Private Const FIELD_FTP_PASSWORD As Integer = 5
        Private Const FIELD_FTP_ANONYMOUS As Integer = 6
        Private Const FIELD_FTP_PROXY As Integer = 7
        Private Const FIELD_FTP_PASVMODE As Integer = 8
        Private Const FIELD_FTP_PORTNO As Integer = 9
        ''' <summary>
        ''' Reading an FTP row touches columns 0 through 10, so the array must have at least 11
        ''' columns by then, or the read throws and ImportAbbr returns -1.
        ''' </summary>
        Private Const FIELD_FTP_SEARCH As Integer = 10

        ' フィールド定義(SMB)
        Private Const FIELD_SMB_NO As Integer = 0
        Private Const FIELD_SMB_NAME As Integer = 1
        Private Const FIELD_SMB_HOSTNAME As Integer = 2
        Private Const FIELD_SMB_FOLDER As Integer = 3
        Private Const FIELD_SMB_USERNAME As Integer = 4
        Private Const FIELD_SMB_PASSWORD As Integer = 5
        Private Const FIELD_SMB_SEARCH As Integer = 6

#End Region

#Region "Publicメソッド(CSV入力用)"

        ''' <summary>
        ''' アドレス帳のデータをインポートする
        ''' </summary>
        ''' <param name="strIPAddress"></param>
        ''' <param name="strPassWord"></param>
        ''' <param name="objAbbrDataCollection"></param>
        ''' <param name="objAbbrRequestItems"></param>
        ''' <param name="handle"></param>
        ''' <returns></returns>
        ''' <remarks>Import_ARMADA_Abbrと同様</remarks>
        Public Overloads Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                                    ByVal strPassWord As String, _
                                                    ByRef objAbbrDataCollection As CAbbrCollection, _
                                                    ByVal objAbbrRequestItems As CAbbrRequestItems, _
                                                    ByVal handle As IntPtr) As Integer

            ' intCurrentRowA ends on the group header row; intCurrentRowP is reused by every later
            ' section, so each section starts from where the previous scan stopped.
            Dim intCurrentRowA As Integer
            Dim intCurrentRowP As Integer
            Dim funcRet As Integer
            Dim strDataArray(,) As String = Nothing


            ' Any exception in the parsing below, such as an index outside the array, is caught
            ' and reported as -1.
            Try

                ' ********************************************************************************
                ' * データの取得
                ' ********************************************************************************
                funcRet = GetData(strIPAddress, strPassWord, strDataArray)

                ' データ取得不可の場合は終了する
                If funcRet <> 0 Then
                    ' A non-zero code from the device import is passed back unchanged, and nothing
                    ' is added to the collection.
                    Return funcRet
                End If

                ' ********************************************************************************
                ' * 個別アドレスのセット
                ' ********************************************************************************

                ' ヘッダー位置を探す
                For intCurrentRowA = 2 To strDataArray.GetUpperBound(1)
                    ' The header test comes before the Fax flag test, so the group header still
                    ' ends this section when fax entries are not wanted.
                    If strDataArray(0, intCurrentRowA) = HEADER_GRP Then Exit For
                    ' With Fax off, rows are still scanned only to locate the group header.
                    If objAbbrRequestItems.SendModeOptions.Fax Then

                        ' アドレス帳オブジェクトに値をセットする
                        Dim objAbbr As New CAbbr
                        With objAbbr
                            ' The properties are passed ByRef, so Visual Basic writes the search
                            ' key and well-use flag back into the CAbbr after the call.
                            GetSearchKey(strDataArray(FIELD_ADD_SEARCH, intCurrentRowA), .SearchKey, .IsWellUse, objAbbrRequestItems.SendModeOptions.IsJapan)
                            .Name = strDataArray(FIELD_ADD_NAME, intCurrentRowA)
                            With .SendConfiguration
                                .SendGroup = "Fax"
                                With .AddressInfo
                                    .SendMode = "Fax"
                                    With .FaxMode
                                        ' The dial number is stored exactly as read, without
                                        ' reformatting.
                                        .PhoneNumber = strDataArray(FIELD_ADD_DIALNO, intCurrentRowA)
                                    End With
                                End With
                            End With
                        End With
                        ' アドレス帳オブジェクトを追加する
                        objAbbrDataCollection.Add(objAbbr)
                    End If
                Next

                ' ********************************************************************************
                ' * グループのセット
                ' ********************************************************************************

                ' ヘッダー位置を探す
                For intCurrentRowP = intCurrentRowA + 2 To strDataArray.GetUpperBound(1)
                    If strDataArray(0, intCurrentRowP) = HEADER_PRG Then Exit For
                Next

                ' ********************************************************************************
                ' * プログラムのセット
                ' ********************************************************************************

                ' ヘッダー位置を探す
                For intCurrentRowP = intCurrentRowP + 2 To strDataArray.GetUpperBound(1)
                    If strDataArray(0, intCurrentRowP) = HEADER_MAA Then Exit For
                Next

                ' ********************************************************************************
                ' * 最大配信(E-mail)のセット
                ' ********************************************************************************

                ' ヘッダー位置を探す
                For intCurrentRowP = intCurrentRowP + 2 To strDataArray.GetUpperBound(1)
                    ' The FTP header ends the e-mail section even when e-mail entries are not
                    ' requested.
                    If strDataArray(0, intCurrentRowP) = HEADER_FTP Then Exit For
                    If objAbbrRequestItems.SendModeOptions.Email Then

                        ' アドレス帳オブジェクトに値をセットする
                        Dim objAbbr As New CAbbr
                        With objAbbr
                            GetSearchKey(strDataArray(FIELD_MAA_SEARCH, intCurrentRowP), .SearchKey, .IsWellUse, objAbbrRequestItems.SendModeOptions.IsJapan)
                            .Name = strDataArray(FIELD_MAA_NAME, intCurrentRowP)
                            With .SendConfiguration
                                ' E-mail entries go to the "Scan" send group, while fax entries
                                ' use "Fax".
                                .SendGroup = "Scan"
                                With .AddressInfo
                                    .SendMode = "Email"
                                    With .EmailMode
                                        .ToInfo = strDataArray(FIELD_MAA_EMAILADDRESS, intCurrentRowP)
                                    End With
                                End With
                            End With
                        End With
                        ' アドレス帳オブジェクトを追加する
                        objAbbrDataCollection.Add(objAbbr)
                    End If
                Next

                ' ********************************************************************************
                ' * FTPサーバーのセット
                ' ********************************************************************************

                ' ヘッダー位置を探す
                For intCurrentRowP = intCurrentRowP + 2 To strDataArray.GetUpperBound(1)
                    ' The SMB header ends the FTP section.
                    If strDataArray(0, intCurrentRowP) = HEADER_SMB Then Exit For
                    If objAbbrRequestItems.SendModeOptions.FTP Then

                        ' アドレス帳オブジェクトに値をセットする
                        Dim objAbbr As New CAbbr
                        With objAbbr
                            GetSearchKey(strDataArray(FIELD_FTP_SEARCH, intCurrentRowP), .SearchKey, .IsWellUse, objAbbrRequestItems.SendModeOptions.IsJapan)
                            .Name = strDataArray(FIELD_FTP_NAME, intCurrentRowP)
                            With .SendConfiguration
                                .SendGroup = "Scan"
                                With .AddressInfo
                                    .SendMode = "Ftp"
                                    With .FtpServerMode
                                        .Address = strDataArray(FIELD_FTP_HOSTADDRESS, intCurrentRowP)
                                        .Folder = strDataArray(FIELD_FTP_FILEPATH, intCurrentRowP)
                                        ' The port number is copied as text without validation.
                                        .PortNo = strDataArray(FIELD_FTP_PORTNO, intCurrentRowP)
                                        ' Only "0" in the anonymous column uses the row's login
                                        ' and password. Any other value, including an empty cell,
                                        ' sets the user to "anonymous" and leaves Password
                                        ' unassigned.
                                        If strDataArray(FIELD_FTP_ANONYMOUS, intCurrentRowP) = "0" Then

                                            .User = strDataArray(FIELD_FTP_LOGIN, intCurrentRowP)
                                            .Password = strDataArray(FIELD_FTP_PASSWORD, intCurrentRowP)
                                            .IsAnonymous = False

                                        Else

                                            .User = "anonymous"
                                            .IsAnonymous = True

                                        End If

                                        ' Only "1" enables passive mode; every other value,
                                        ' including empty, disables it.
                                        If strDataArray(FIELD_FTP_PASVMODE, intCurrentRowP) = "1" Then

                                            .IsPassive = True

                                        Else

                                            .IsPassive = False

                                        End If

                                        ' As with passive mode, only "1" turns the proxy on.
                                        If strDataArray(FIELD_FTP_PROXY, intCurrentRowP) = "1" Then

                                            .IsProxy = True

                                        Else

                                            .IsProxy = False

                                        End If

                                    End With
                                End With
                            End With
                        End With
                        ' アドレス帳オブジェクトを追加する
                        objAbbrDataCollection.Add(objAbbr)
                    End If
                Next

                ' ********************************************************************************
                ' * SMBのセット
                ' ********************************************************************************

                For intCurrentRowP = intCurrentRowP + 2 To strDataArray.GetUpperBound(1)
                    ' SMB is the last section and has no following header, so it runs to the last
                    ' row of the array.
                    If objAbbrRequestItems.SendModeOptions.SMB Then

                        ' アドレス帳オブジェクトに値をセットする
                        Dim objAbbr As New CAbbr
                        With objAbbr
                            GetSearchKey(strDataArray(FIELD_SMB_SEARCH, intCurrentRowP), .SearchKey, .IsWellUse, objAbbrRequestItems.SendModeOptions.IsJapan)
                            .Name = strDataArray(FIELD_SMB_NAME, intCurrentRowP)
                            With .SendConfiguration
                                .SendGroup = "Scan"
                                With .AddressInfo
                                    .SendMode = "Smb"
                                    With .SmbMode
                                        .Host = strDataArray(FIELD_SMB_HOSTNAME, intCurrentRowP)
                                        .Folder = strDataArray(FIELD_SMB_FOLDER, intCurrentRowP)
                                        .User = strDataArray(FIELD_SMB_USERNAME, intCurrentRowP)
                                        ' The SMB password is copied as plain text, exactly as
                                        ' read from the device data.
                                        .Password = strDataArray(FIELD_SMB_PASSWORD, intCurrentRowP)
                                    End With
                                End With
                            End With
                        End With
                        ' アドレス帳オブジェクトを追加する
                        objAbbrDataCollection.Add(objAbbr)
                    End If
                Next


                ' Success returns 0 even when no rows matched the requested send modes.
                Return 0

            Catch ex As Exception

                ' Entries added before the failure stay in the caller's collection, because Add
                ' was already called on that object.
                Return (-1)

            Finally

                ' Erase runs on every exit path, including the early return and the exception
                ' path.
                Erase strDataArray

            End Try

        End Function

        ''' <summary>
        ''' けんさく文字列を元にアドレスサーチキーをセットする
        ''' </summary>
        ''' <param name="strGetSearchKey">けんさく文字列(0 ～ )</param>
        ''' <param name="strSetSearchKey">アドレスサーチキー</param>
        ''' <remarks></remarks>
        Private Shared Sub GetSearchKey(ByVal strGetSearchKey As String, ByRef strSetSearchKey As String, ByRef blnSetWellUse As Boolean, ByVal blnIsJapan As Boolean)

            ' Maps the device's search index text to a search-key name. The Japanese layout has
            ' ten buckets: for example, "5" gives "Ha", and both "8" and "9" give "RaWa". The
            ' other layout has eight: "5" gives "Pqrs", and "8" or "9" fall through to "Other".
            ' "11" gives "Other" and sets the well-use flag in both layouts. For every other
            ' input, including empty, the flag is left as it was.
            If blnIsJapan Then

                Select Case strGetSearchKey
                    Case "0"
                        strSetSearchKey = "Aa"
                    Case "1"
                        strSetSearchKey = "Ka"
                    Case "2"
                        strSetSearchKey = "Sa"
                    Case "3"
                        strSetSearchKey = "Ta"
                    Case "4"
                        strSetSearchKey = "Na"
                    Case "5"
                        strSetSearchKey = "Ha"
                    Case "6"
                        strSetSearchKey = "Ma"
                    Case "7"
                        strSetSearchKey = "Ya"
                    Case "8"
                        strSetSearchKey = "RaWa"
                    Case "9"
                        strSetSearchKey = "RaWa"
                    Case "11"   ' ウェルユース用
                        strSetSearchKey = "Other"
                        ' Only this case writes the flag, so a CAbbr whose search index is not
                        ' "11" keeps its existing IsWellUse value.
                        blnSetWellUse = True
                    Case Else
                        ' Unrecognised, empty or out-of-range indexes all map to "Other".
                        strSetSearchKey = "Other"

                End Select

            Else

                Select Case strGetSearchKey
                    Case "0"
                        strSetSearchKey = "Abc"
                    Case "1"
                        strSetSearchKey = "Def"
                    Case "2"
                        strSetSearchKey = "Ghi"
                    Case "3"
                        strSetSearchKey = "Jkl"
                    Case "4"
                        strSetSearchKey = "Mno"
                    Case "5"
                        strSetSearchKey = "Pqrs"
                    Case "6"
                        strSetSearchKey = "Tuv"
                    Case "7"
                        strSetSearchKey = "Wxyz"
                    ' Same well-use rule as the Japanese branch.
                    Case "11"   ' ウェルユース用
                        strSetSearchKey = "Other"
                        blnSetWellUse = True
                    Case Else
                        strSetSearchKey = "Other"

                End Select

            End If


        End Sub

        ''' <summary>
        ''' データ取得処理
        ''' </summary>
        ''' <param name="strIPAddress">IPアドレス</param>
        ''' <param name="strPassWord">パスワード</param>
        ''' <param name="strDataArray">データ配列</param>
        ''' <returns>処理結果</returns>
        ''' <remarks>取得値が未定義の場合は空文字が入っている</remarks>
        Private Overloads Shared Function GetData(ByVal strIPAddress As String, _
                                                  ByVal strPassWord As String, _
                                                  ByRef strDataArray(,) As String) As Integer

            ' The import object is created for a single call and released right after it.
            Dim cobjImport As New KMPSDAOldDevice.CImportClass
            Dim strABData As String = ""
            Dim intErrCode As Integer

            ' ********************************************************************************
            ' * 機器接続確認
            ' ********************************************************************************
            intErrCode = cobjImport.Import_ARMADA_Abbr(strIPAddress, strPassWord, strABData)

            ' The returned text is already in strABData, so the object is not needed after this
            ' point.
            cobjImport = Nothing

            ' データ取得不可の場合は終了する
            If intErrCode <> 0 Then
                ' Device or connection error codes are returned without converting the data.
                Return intErrCode
            End If

            ' 取得値の加工
            CConvText.ToArray(strABData, vbTab, strDataArray)

            ' Per the remarks, cells the device left undefined arrive as empty strings, which the
            ' section and flag comparisons in ImportAbbr rely on.
            Return 0


        End Function


#End Region

    End Class

End Namespace
