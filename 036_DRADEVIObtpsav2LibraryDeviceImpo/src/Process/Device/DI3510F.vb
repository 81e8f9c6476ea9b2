' Fetches a device's Abbr records through KMPSDAOldDevice.CImport and turns each usable row into a
' CAbbr appended to the caller's collection. ImportAbbr first calls GetData, which sends the IP
' address and password, receives raw text and splits it on commas into a two-dimensional array
' that ImportAbbr reads as (field, row), with the FIELD_ constants as field positions. Rows from
' index 2 onward are dispatched on the communication-mode column to build an email, fax, Internet
' Fax, FTP or scanner entry, each only when the matching option in CAbbrRequestItems is on. The
' result is 0 on success, GetData's nonzero code when the fetch fails, and -1 when any exception
' is raised.
Imports Ime32Lib.CConvert
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports DRADEVIO.bt.psa.v2.Library.PSLibrary

Namespace Process.Device
    ''' <summary>
    ''' Holds only shared members; the FIELD_ constants fix the column layout that ImportAbbr
    ''' expects in the comma-separated data.
    ''' </summary>
    Public Class DI3510F
        ''' <summary>
        ''' Compared with plain equality, not through ToUpper like the mode column, so only this
        ''' exact casing marks a fax entry as overseas; "YES" or "yes" would not.
        ''' </summary>
        Private Const INTERNATIONAL_YES As String = "Yes"
        ''' <summary>
        ''' Column positions within one parsed row, used as the first index in strResultArray(field,
        ''' row); the layout runs from 0 to 122, and shifting any value makes every entry read a
        ''' different column.
        ''' </summary>
        Private Const FIELD_ONE_TOUCH_NO As Integer = 0
        Private Const FIELD_INDEX_NAME As Integer = 1
        Private Const FIELD_ONE_TOUCH_TYPE As Integer = 2
        Private Const FIELD_ADDR_PROGRAM_NO As Integer = 3
        ''' <summary>
        ''' This name column feeds both Name and the text passed to SearchKeySetting.GetSearchKey,
        ''' in every mode.
        ''' </summary>
        Private Const FIELD_DEST_ONE_TOUCH_NAME As Integer = 4
        Private Const FIELD_SUB_NAME As Integer = 5
        ''' <summary>
        ''' One column serves several modes: it is read as the email recipient, the fax phone
        ''' number, the Internet Fax recipient or the FTP and scanner host address, depending on
        ''' FIELD_COM_MODE.
        ''' </summary>
        Private Const FIELD_DEST_ADDRESS_PHONE As Integer = 6
        ''' <summary>
        ''' Its value, compared case-insensitively, decides which kind of entry a row becomes; rows
        ''' with an empty or unrecognised value produce nothing.
        ''' </summary>
        Private Const FIELD_COM_MODE As Integer = 7
        Private Const FIELD_F_CODE_SUBADDRESS As Integer = 8
        Private Const FIELD_F_CODE_PASSWORD As Integer = 9
        Private Const FIELD_SEP As Integer = 10
        ''' <summary>
        ''' TX size and quality are read only for Internet Fax rows; encoding is read for Internet
        ''' Fax and scanner rows.
        ''' </summary>
        Private Const FIELD_TX_SIZE As Integer = 11
        Private Const FIELD_QUALITY As Integer = 12
        Private Const FIELD_ENCODING As Integer = 13
        ''' <summary>
        ''' For scanner rows this column is copied into FtpServerMode.Folder.
        ''' </summary>
        Private Const FIELD_FILE_FORMAT As Integer = 14
        Private Const FIELD_BOX_NAME As Integer = 15
        ''' <summary>
        ''' Copied as text into FtpServerMode.PortNo for FTP and scanner rows.
        ''' </summary>
        Private Const FIELD_PORT_NO As Integer = 16
        Private Const FIELD_MAX_TX_SPEED As Integer = 17
        Private Const FIELD_G4_SPEED As Integer = 18
        Private Const FIELD_G4_PROTOCOL As Integer = 19
        ''' <summary>
        ''' Checked against INTERNATIONAL_YES for fax rows only.
        ''' </summary>
        Private Const FIELD_INTERNATIONAL As Integer = 20
        Private Const FIELD_RATE_TYPE As Integer = 21
        Private Const FIELD_WIDTH As Integer = 22
        Private Const FIELD_MODEMABI As Integer = 23
        Private Const FIELD_QUALITY2 As Integer = 24
        Private Const FIELD_G4ONOFF As Integer = 25
        Private Const FIELD_V34FUNCTION As Integer = 26
        Private Const FIELD_V8FUNCTION As Integer = 27
        Private Const FIELD_GROUP1 As Integer = 28
        Private Const FIELD_GROUP2 As Integer = 29
        Private Const FIELD_GROUP3 As Integer = 30
        Private Const FIELD_GROUP4 As Integer = 31
        Private Const FIELD_GROUP5 As Integer = 32
        Private Const FIELD_TSI As Integer = 33
        Private Const FIELD_QUALITY3 As Integer = 34
        Private Const FIELD_CONTRAST As Integer = 35
        Private Const FIELD_REALTIME As Integer = 36
        Private Const FIELD_TX_MARKER As Integer = 37
        Private Const FIELD_TX_REPORT As Integer = 38
        Private Const FIELD_PASSWORD_TX As Integer = 39
        Private Const FIELD_REDUCTION As Integer = 40
        Private Const FIELD_2IN1 As Integer = 41
        Private Const FIELD_2SIDED_TX As Integer = 42
        Private Const FIELD_DEST_INSERT As Integer = 43
        Private Const FIELD_PRIORITY_TX As Integer = 44
        Private Const FIELD_PROGRAM1 As Integer = 45
        Private Const FIELD_PROGRAM2 As Integer = 46
        Private Const FIELD_PROGRAM3 As Integer = 47
        Private Const FIELD_PROGRAM4 As Integer = 48
        Private Const FIELD_PROGRAM5 As Integer = 49
        Private Const FIELD_PROGRAM6 As Integer = 50
        Private Const FIELD_PROGRAM7 As Integer = 51
        Private Const FIELD_PROGRAM8 As Integer = 52
        Private Const FIELD_PROGRAM9 As Integer = 53
        Private Const FIELD_PROGRAM10 As Integer = 54
        Private Const FIELD_PROGRAM11 As Integer = 55
        Private Const FIELD_PROGRAM12 As Integer = 56
        Private Const FIELD_PROGRAM13 As Integer = 57
        Private Const FIELD_PROGRAM14 As Integer = 58
        Private Const FIELD_PROGRAM15 As Integer = 59
        Private Const FIELD_PROGRAM16 As Integer = 60
        Private Const FIELD_PROGRAM17 As Integer = 61
        Private Const FIELD_PROGRAM18 As Integer = 62
        Private Const FIELD_PROGRAM19 As Integer = 63
        Private Const FIELD_PROGRAM20 As Integer = 64
        Private Const FIELD_PROGRAM21 As Integer = 65
        Private Const FIELD_PROGRAM22 As Integer = 66
        Private Const FIELD_PROGRAM23 As Integer = 67
        Private Const FIELD_PROGRAM24 As Integer = 68
        Private Const FIELD_PROGRAM25 As Integer = 69
        Private Const FIELD_PROGRAM26 As Integer = 70
        Private Const FIELD_PROGRAM27 As Integer = 71
        Private Const FIELD_PROGRAM28 As Integer = 72
        Private Const FIELD_PROGRAM29 As Integer = 73
        Private Const FIELD_PROGRAM30 As Integer = 74
        Private Const FIELD_RELAY_STATION As Integer = 75
        Private Const FIELD_RELAY_STATION11 As Integer = 76
        Private Const FIELD_RELAY_STATION12 As Integer = 77
        Private Const FIELD_RELAY_STATION13 As Integer = 78
        Private Const FIELD_RELAY_STATION14 As Integer = 79
        Private Const FIELD_RELAY_STATION15 As Integer = 80
        Private Const FIELD_RELAY_STATION21 As Integer = 81
        Private Const FIELD_RELAY_STATION22 As Integer = 82
        Private Const FIELD_RELAY_STATION23 As Integer = 83
        Private Const FIELD_RELAY_STATION24 As Integer = 84
        Private Const FIELD_RELAY_STATION25 As Integer = 85
        Private Const FIELD_RELAY_STATION31 As Integer = 86
        Private Const FIELD_RELAY_STATION32 As Integer = 87
        Private Const FIELD_RELAY_STATION33 As Integer = 88
        Private Const FIELD_RELAY_STATION34 As Integer = 89
        Private Const FIELD_RELAY_STATION35 As Integer = 90
        Private Const FIELD_RELAY_STATION41 As Integer = 91
        Private Const FIELD_RELAY_STATION42 As Integer = 92
        Private Const FIELD_RELAY_STATION43 As Integer = 93
        Private Const FIELD_RELAY_STATION44 As Integer = 94
        Private Const FIELD_RELAY_STATION45 As Integer = 95
        Private Const FIELD_RELAY_STATION51 As Integer = 96
        Private Const FIELD_RELAY_STATION52 As Integer = 97
        Private Const FIELD_RELAY_STATION53 As Integer = 98
        Private Const FIELD_RELAY_STATION54 As Integer = 99
        Private Const FIELD_RELAY_STATION55 As Integer = 100
        Private Const FIELD_PROGRAM_TYPE As Integer = 101
        Private Const FIELD_CONF_TX_PASSWORD As Integer = 102
        Private Const FIELD_CONF_TX_MAIL_NUMBER As Integer = 103
        Private Const FIELD_TIMER_SET As Integer = 104
        Private Const FIELD_INTERVAL As Integer = 105
        Private Const FIELD_DEPT_CODE As Integer = 106
        Private Const FIELD_REMOTE_COPY As Integer = 107
        Private Const FIELD_DEPT_CODE2 As Integer = 108
        Private Const FIELD_CONF_TX As Integer = 109
        Private Const FIELD_AUTO_SET As Integer = 110
        Private Const FIELD_COM_SIZE As Integer = 111
        Private Const FIELD_REPORT_IMAGE As Integer = 112
        Private Const FIELD_ONE_TOUCH_NO_REPLY As Integer = 113
        Private Const FIELD_SUBJECT_SELECT As Integer = 114
        Private Const FIELD_TSI_SELECT As Integer = 115
        Private Const FIELD_ROTATION_TX As Integer = 116
        Private Const FIELD_FILE_NAME As Integer = 117
        Private Const FIELD_MULTIADDRESS As Integer = 118
        Private Const FIELD_ORIGINAL_DIRECTION As Integer = 119
        Private Const FIELD_LANGUAGE_SELECTED_LCD As Integer = 120
        Private Const FIELD_LANGUAGE_SELECTED_TSI As Integer = 121
        Private Const FIELD_LANGUAGE_SELECTED_COM As Integer = 122

        ''' <summary>
        ''' objAbbrDataCollection is only appended to through Add; this method does not clear it
        ''' first, so existing entries are kept. handle and IsJapan are passed on to
        ''' SearchKeySetting.GetSearchKey for every entry built.
        ''' </summary>
        Public Shared Function ImportAbbr(ByVal strIPAddress As String, ByVal strPassWord As String, _
                                            ByRef objAbbrDataCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                            ByVal objAbbrRequestItems As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.CAbbrRequestItems, _
                                            ByVal handle As IntPtr _
                                        ) As Integer
            Dim intRet As Integer
            Dim RowCount As Integer
            Dim strResultArray As String(,) = Nothing
            Dim objWorkAbbrData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            Try
                ' A nonzero code from the device fetch is returned unchanged before the array is
                ' touched, so the collection is left as it was.
                intRet = GetData(strIPAddress, strPassWord, strResultArray)
                If intRet <> 0 Then
                    Return intRet
                End If
                '3510F用コマンドにて一覧情報取得処理
                For RowCount = 2 To strResultArray.GetUpperBound(1)
                    ' A Nothing cell also compares equal to "" in Visual Basic, so blank and
                    ' missing mode cells are skipped before ToUpper runs; each Case label is
                    ' upper-cased too, so "pc(email)" matches "PC(Email)".
                    If strResultArray(FIELD_COM_MODE, RowCount) <> "" Then
                        Select Case strResultArray(FIELD_COM_MODE, RowCount).ToUpper
                            ' Email entries take the destination column as the recipient; no other
                            ' columns are read.
                            Case "PC(Email)".ToUpper
                                If objAbbrRequestItems.SendModeOptions.Email = True Then
                                    'メール
                                    objWorkAbbrData = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                                    With objWorkAbbrData
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount)
                                        With .SendConfiguration
                                            ' Email, Internet Fax, FTP and scanner entries all use
                                            ' SendGroup "Scan"; only fax entries use "Fax".
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Email"
                                                With .EmailMode
                                                    .ToInfo = strResultArray(FIELD_DEST_ADDRESS_PHONE, RowCount)
                                                End With
                                            End With
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(objWorkAbbrData)
                                End If

                            ' Three fax mode spellings share this branch and all build the same
                            ' phone-number entry; they differ only in the line selection below.
                            Case "G3".ToUpper, "G3-1".ToUpper, "G3-2".ToUpper
                                ''FAX
                                If objAbbrRequestItems.SendModeOptions.Fax = True Then
                                    'FAX
                                    objWorkAbbrData = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                                    With objWorkAbbrData
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount)
                                        With .SendConfiguration
                                            .SendGroup = "Fax"
                                            With .AddressInfo
                                                .SendMode = "Fax"
                                                With .FaxMode
                                                    .PhoneNumber = strResultArray(FIELD_DEST_ADDRESS_PHONE, RowCount)
                                                End With
                                            End With
                                        End With
                                        With .FaxConfiguration.FaxCommonMode
                                            ' Line selection happens only when FAX2Support is on;
                                            ' otherwise G3-1 and G3-2 rows are built exactly like
                                            ' plain G3 rows.
                                            If objAbbrRequestItems.SendModeOptions.FAX2Support = True Then
                                                ' The mode cell is read again to tell G3-1 from
                                                ' G3-2; plain G3 matches no Case and sets neither
                                                ' IsFaxCapability nor a line.
                                                Select Case strResultArray(FIELD_COM_MODE, RowCount).ToUpper
                                                    Case "G3-1".ToUpper
                                                        .IsFaxCapability = True
                                                        .CommLine.Line = "Line1"
                                                    Case "G3-2".ToUpper
                                                        .IsFaxCapability = True
                                                        .CommLine.Line = "Line2"
                                                End Select
                                            End If
                                            ' IsOverseas is set together with IsFaxCapability, so
                                            ' an international row is marked capable even when no
                                            ' line was chosen; for example, a "G3" row with
                                            ' International "Yes" gets IsFaxCapability and
                                            ' IsOverseas but no CommLine.Line.
                                            If strResultArray(FIELD_INTERNATIONAL, RowCount) = INTERNATIONAL_YES Then
                                                .IsFaxCapability = True
                                                .IsOverseas = True
                                            End If
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(objWorkAbbrData)
                                End If

                            ' The "E-mail" mode becomes an Internet Fax entry under the IFax
                            ' option, separate from "PC(Email)" above, which produces a plain
                            ' email entry.
                            Case "E-mail".ToUpper
                                'Internet Fax
                                If objAbbrRequestItems.SendModeOptions.IFax = True Then
                                    'IFAX
                                    objWorkAbbrData = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                                    With objWorkAbbrData
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount)
                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Ifax"
                                                With .IfaxMode
                                                    .ToInfo = strResultArray(FIELD_DEST_ADDRESS_PHONE, RowCount)
                                                End With
                                            End With
                                        End With
                                        ' Capability flags come from three columns; each matched
                                        ' value sets one flag plus IsIfaxCapability.
                                        With .FaxConfiguration.IfaxMode
                                            With .Capability
                                                ' Case Else makes 600x600 the default, so a blank or
                                                ' unknown quality still sets a resolution and
                                                ' IsIfaxCapability; for example, "300dpi" ends up as
                                                ' IsResol600_600. Because of this, IsIfaxCapability
                                                ' is True for every Internet Fax entry.
                                                Select Case strResultArray(FIELD_QUALITY, RowCount).ToUpper
                                                    Case "200dpi".ToUpper
                                                        .IsIfaxCapability = True
                                                        .ResolutionCapability.IsResol200_200 = True
                                                    Case "400dpi".ToUpper
                                                        .IsIfaxCapability = True
                                                        .ResolutionCapability.IsResol400_400 = True
                                                    Case Else
                                                        .IsIfaxCapability = True
                                                        .ResolutionCapability.IsResol600_600 = True
                                                End Select
                                                ' Letter/Legal maps to the A4 width and 11x17 to the
                                                ' A3 width; any other size, blank included, sets no
                                                ' paper flag.
                                                Select Case strResultArray(FIELD_TX_SIZE, RowCount).ToUpper
                                                    Case "A4".ToUpper, "Letter/Legal".ToUpper
                                                        .IsIfaxCapability = True
                                                        .PaperCapability.IsFaxOriginalWidthA4 = True
                                                    Case "B4".ToUpper
                                                        .IsIfaxCapability = True
                                                        .PaperCapability.IsFaxOriginalWidthB4 = True
                                                    Case "A3".ToUpper, "11x17".ToUpper
                                                        .IsIfaxCapability = True
                                                        .PaperCapability.IsFaxOriginalWidthA3 = True
                                                End Select
                                                ' A blank or unknown encoding sets no compression
                                                ' flag, unlike quality above, which always falls
                                                ' back to a value.
                                                Select Case strResultArray(FIELD_ENCODING, RowCount).ToUpper
                                                    Case "MR".ToUpper
                                                        .IsIfaxCapability = True
                                                        .Compression.IsMr = True
                                                    Case "MMR".ToUpper
                                                        .IsIfaxCapability = True
                                                        .Compression.IsMmr = True
                                                    Case "JBIG".ToUpper
                                                        .IsIfaxCapability = True
                                                        .Compression.IsJbig = True
                                                    Case "MH".ToUpper
                                                        .IsIfaxCapability = True
                                                        .Compression.IsMh = True
                                                End Select
                                            End With
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(objWorkAbbrData)
                                End If

                            ' FTP entries are always anonymous, not passive and without proxy;
                            ' only host and port come from the row, and no password or folder is
                            ' set.
                            Case "SCANTOFTP(CLIENT)".ToUpper
                                If objAbbrRequestItems.SendModeOptions.FTP = True Then
                                    'FTP
                                    objWorkAbbrData = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                                    With objWorkAbbrData
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount)
                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Ftp"
                                                With .FtpServerMode
                                                    .Address = strResultArray(FIELD_DEST_ADDRESS_PHONE, RowCount)
                                                    .User = "anonymous"
                                                    .IsAnonymous = True
                                                    .PortNo = strResultArray(FIELD_PORT_NO, RowCount)
                                                    .IsPassive = False
                                                    .IsProxy = False
                                                End With
                                            End With
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(objWorkAbbrData)
                                End If

                            ' Scanner rows need both AutoChange and the Scanner option; because of
                            ' AndAlso, the Scanner option is not read when AutoChange is False.
                            Case "Scanner".ToUpper
                                If (objAbbrRequestItems.AutoChange = True) AndAlso (objAbbrRequestItems.SendModeOptions.Scanner = True) Then  '20140123 追加
                                    objWorkAbbrData = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                                    With objWorkAbbrData
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strResultArray(FIELD_DEST_ONE_TOUCH_NAME, RowCount)
                                        'Scanner
                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                ' SendMode stays "None" even though host, port and
                                                ' folder are written into FtpServerMode, so these
                                                ' values are stored without selecting the FTP mode.
                                                .SendMode = "None"
                                                With .FtpServerMode
                                                    .Address = strResultArray(FIELD_DEST_ADDRESS_PHONE, RowCount) 'ADDR
                                                    .PortNo = strResultArray(FIELD_PORT_NO, RowCount) 'PORT
                                                    .Folder = strResultArray(FIELD_FILE_FORMAT, RowCount) 'フォルター
                                                End With
                                            End With
                                        End With
                                        'Scan
                                        With .FaxConfiguration.IfaxMode.Capability
                                            ' Unlike the Internet Fax branch, the MMR, JBIG and MH
                                            ' cases here also write IsMr = False, so after this
                                            ' Select IsMr is True only when the encoding is MR; a
                                            ' blank or unknown encoding touches no flag.
                                            Select Case strResultArray(FIELD_ENCODING, RowCount).ToUpper
                                                Case "MR".ToUpper
                                                    .IsIfaxCapability = True
                                                    .Compression.IsMr = True
                                                Case "MMR".ToUpper
                                                    .IsIfaxCapability = True
                                                    .Compression.IsMmr = True
                                                    .Compression.IsMr = False
                                                Case "JBIG".ToUpper
                                                    .IsIfaxCapability = True
                                                    .Compression.IsJbig = True
                                                    .Compression.IsMr = False
                                                Case "MH".ToUpper
                                                    .IsIfaxCapability = True
                                                    .Compression.IsMh = True
                                                    .Compression.IsMr = False
                                            End Select
                                        End With
                                    End With
                                    objAbbrDataCollection.Add(objWorkAbbrData)
                                End If
                        End Select
                    End If
                Next
                ' Reached only after every row has been checked; rows with unhandled modes or with
                ' their option off are dropped silently and still count as success.
                Return 0
            Catch ex As Exception
                ' Any exception, whether from the array, GetSearchKey or Add, becomes -1 and is
                ' discarded; entries added before the failure remain in objAbbrDataCollection.
                Return -1
            Finally
                ' Runs on every exit path, including the early return of a nonzero GetData code,
                ' and only drops this method's reference to the array.
                strResultArray = Nothing
            End Try
        End Function

        ''' <summary>
        ''' When the device call returns nonzero, that code is passed back and strDataArray is left
        ''' untouched; on 0 it is filled through CConvCsv.ToArray.
        ''' </summary>
        Private Shared Function GetData(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strDataArray As String(,)) As Integer
            Dim strResult As String = ""
            ' A new CImport is created for each call and its reference dropped right after the
            ' single request, so nothing is kept between imports.
            Dim objDeviceControl As New KMPSDAOldDevice.CImport
            Dim intRet As Integer

            ' The device text arrives in strResult; no user name is sent, unlike the DI850 and
            ' DI8050 imports.
            intRet = objDeviceControl.Import_DI3510F_Abbr(strIPAddress, strPassWord, strResult)
            objDeviceControl = Nothing

            If intRet <> 0 Then Return intRet

            ' Splits on commas; ImportAbbr then reads the result as (field, row) using the FIELD_
            ' constants.
            CConvCsv.ToArray(strResult, ",", strDataArray)

            Return 0
        End Function
    End Class
End Namespace
