' Runs a modal, page-by-page import wizard that turns a file request into a result carrying a
' status, a file class and, on success, list-selection details. Execute validates the file with
' chkFile first. It then alternates nextFormControl, which pushes the next setting form onto a
' stack held in the shared import data, with showdialogFormControl, which shows the top form,
' until the shared result status leaves NONE. Each file class has its own page sequence, and every
' page gets the same import-data object, so choices made on one page are visible to later pages
' and to the default helpers. When the loop ends, the forms still on the stack are disposed and
' the shared result is copied out.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Public Class CFileImportController

    ''' <summary>
    ''' Request as last supplied through the property or to Execute; setting the property starts
    ''' nothing, and each Execute call overwrites it with a copy of its argument.
    ''' </summary>
    Private myRequest As New Data.CRequest
    ''' <summary>
    ''' Result of the latest run. It persists between calls, so on the exception path the returned
    ''' object keeps any field an earlier run set, apart from those the catch block resets.
    ''' </summary>
    Private myResult As New Data.CResult
    ''' <summary>
    ''' State passed to every wizard page: the request copy, setting data, the form stack and the
    ''' working result. Execute replaces it with a new instance on each call, so forms and settings
    ''' from an earlier call are not reused.
    ''' </summary>
    Private myFileImportData As New Data.CFileImportData

#Region "外部公開プロパティ"

    Public Property Request() As Data.CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal Value As Data.CRequest)
            myRequest = Value
        End Set
    End Property

#End Region

#Region "外部公開プロシージャ"

    ''' <summary>
    ''' Returns the chkFile error status when the file is rejected, CANCEL when a page is cancelled,
    ''' OK when the final record-selection page is confirmed, and NONE with no file class or data
    ''' object when an exception escapes.
    ''' </summary>
    Public Function Execute(ByVal objRequest As Data.CRequest) As Data.CResult
        Try
            ' The wait cursor covers setup, and each return path below restores the default cursor
            ' before returning.
            Cursor.Current = Cursors.WaitCursor
            myFileImportData = New Data.CFileImportData
            With myFileImportData
                '==============================================================================
                ' 処理呼び出し要求情報の初期化
                '==============================================================================
                myRequest = objRequest.Copy()
                ' The shared data gets its own copy of the request, and chkFile and the pages read
                ' the request from there rather than from myRequest.
                .Request = objRequest.Copy()
                ' File name, content, line data and, when present, the device object are placed in
                ' the setting data before any check, because chkFile and the first page read them
                ' from here.
                With .SettingData.FileData
                    .Name = myRequest.ImportData.FileName
                    .Data = myRequest.ImportData.FileData
                    .LineData = myRequest.ImportData.FileLineData
                    If myRequest.ImportData.Device IsNot Nothing Then
                        .Device = myRequest.ImportData.Device.Copy
                    End If

                    ' Seeds the delimiter page with tab for TEXT and comma for CSV; other classes
                    ' keep the defaults of the new setting data.
                    Select Case .FileClass
                        Case Constant.Fixed.EFileClass.TEXT
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True
                        Case Constant.Fixed.EFileClass.CSV
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True
                    End Select
                End With

                ' A rejected file never opens a page; the status chkFile stored is returned as is.
                If chkFile() = False Then
                    myResult = .Result.Copy
                    Cursor.Current = Cursors.Default
                    Return myResult
                End If
                '==============================================================================
                ' タイトルバー文字列の設定
                '==============================================================================
                Utility.MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle
                '==============================================================================
                ' 最初の設定フォーム生成
                '==============================================================================
                nextFormControl()
                ' Each pass shows the top page. Its button decides whether a page is pushed, two
                ' pages are popped, or the status becomes CANCEL or OK. Either of those last two
                ' ends the loop.
                Do
                    '==============================================================================
                    ' 設定フォーム呼び出し
                    '==============================================================================
                    showdialogFormControl()
                    '==============================================================================
                    ' 正しい状態なら、ループ抜け、間違っていれば、次のフォーム表示
                    '==============================================================================
                Loop While .Result.Status = Constant.Fixed.EStatus.NONE
                '==============================================================================
                ' 処理結果情報の設定
                '==============================================================================
                myResult = .Result.Copy
                ' Pages removed by back navigation were already disposed there; this frees those
                ' still stacked, including the final page.
                For Each frmShown As Form In .Forms
                    frmShown.Dispose()
                Next
                ' On success the caller learns the file class; in list-select limit mode it also
                ' learns whether the user chose import from a start row or from selected rows,
                ' taken from ImportStartRow.
                If .Result.Status = Constant.Fixed.EStatus.OK Then
                    myResult.FileClass = .SettingData.FileData.FileClass
                    If .Request.ImportLimitSetting.Limit = Constant.Fixed.ELimit.LIST_SELECT Then
                        If .SettingData.ImportStartRow = True Then
                            myResult.LimitListSelect = Constant.Fixed.ELimitListSelect.START_ROW
                        Else
                            myResult.LimitListSelect = Constant.Fixed.ELimitListSelect.SELECT_ROW
                        End If
                    End If
                Else
                    ' Any status other than OK clears the data object so the caller receives no
                    ' import data.
                    myResult.DataObjectV32 = Nothing
                End If
            End With
            Cursor.Current = Cursors.Default
            Return myResult
        Catch ex As Exception
            ' Exception path: status NONE, file class NONE and no data object mark the run as not
            ' completed.
            myResult.Status = Constant.Fixed.EStatus.NONE
            'V1.19 RQ2009-0015 2010.01.18 ADD ↓
            myResult.FileClass = Constant.Fixed.EFileClass.NONE
            myResult.DataObjectV32 = Nothing
            'V1.19 RQ2009-0015 2010.01.18 ADD ↑
            Cursor.Current = Cursors.Default
            Return myResult
        End Try
    End Function

    ''' <summary>
    ''' Result of the latest Execute call, the same object Execute returned.
    ''' </summary>
    Public Property Result() As Data.CResult
        Get
            Return myResult
        End Get
        Set(ByVal Value As Data.CResult)
            myResult = Value
        End Set
    End Property

#End Region

#Region "プライベートメソッド"

    ''' <summary>
    ''' Shows the top page modally and turns its DialogResult into a stack change: Cancel ends the
    ''' wizard, Yes advances and No goes back one page. Any other result changes nothing, so the
    ''' caller's loop shows the same page again.
    ''' </summary>
    Private Sub showdialogFormControl()
        With myFileImportData
            Dim frm As Form = CType(.Forms(.Forms.Count - 1), Form)
            ' A stored point of (0,0) means no saved position and the form keeps its own start
            ' position. Any other point, such as (120,80), places the page exactly there.
            If Not (.AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0) Then
                frm.StartPosition = FormStartPosition.Manual
                frm.Location = .AppSetting.Point
            End If

            Select Case frm.ShowDialog
                ' Both results are marked, but Execute afterwards overwrites myResult with a copy
                ' of the shared one.
                Case DialogResult.Cancel
                    .Result.Status = Constant.Fixed.EStatus.CANCEL
                    myResult.Status = Constant.Fixed.EStatus.CANCEL
                Case DialogResult.Yes
                    nextFormControl()
                ' Back step: the current page and the one before it are disposed and popped, then
                ' nextFormControl rebuilds the previous page as a new instance from whatever is
                ' now on top. With [selecter, delimiter, items], No on items leaves [selecter] and
                ' pushes a fresh delimiter page. With two pages the stack empties and the first
                ' page is recreated.
                Case DialogResult.No
                    CType(.Forms(.Forms.Count - 1), Form).Dispose()
                    .Forms(.Forms.Count - 1) = Nothing
                    .Forms.RemoveAt(.Forms.Count - 1)
                    CType(.Forms(.Forms.Count - 1), Form).Dispose()
                    .Forms(.Forms.Count - 1) = Nothing
                    .Forms.RemoveAt(.Forms.Count - 1)
                    nextFormControl()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Dispatches to the page sequence for the file class; chkFile has already rejected classes
    ''' other than the ones handled here, so a page is normally pushed or the status set.
    ''' </summary>
    Private Sub nextFormControl()
        Cursor.Current = Cursors.WaitCursor

        Select Case myFileImportData.SettingData.FileData.FileClass
            Case Constant.Fixed.EFileClass.BIN
                nextFormControlBin()
            Case Constant.Fixed.EFileClass.TEXT, Constant.Fixed.EFileClass.CSV
                nextFormControlCsvText()
            Case Constant.Fixed.EFileClass.LDIF
                nextFormControlLdif()
            Case Constant.Fixed.EFileClass.STRUCTURED_TEXT
                nextFormControlStructuredText()
        End Select
    End Sub

    ''' <summary>
    ''' Binary sequence is an optional file selecter followed by record selection. The next page is
    ''' chosen by the Name of the current top page. Confirming the record page sets OK instead of
    ''' pushing anything. FormMaxPage counts the pages of the run: 2 with the selecter, 1 without.
    ''' </summary>
    Private Sub nextFormControlBin()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() = True Then
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 1
                    .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Text/CSV sequence is an optional selecter, delimiter setting, item setting, then record
    ''' selection, so FormMaxPage is 4 with the selecter and 3 without.
    ''' </summary>
    Private Sub nextFormControlCsvText()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.CsvText.FCsvTextDelimiterSetting(myFileImportData))
                    Case "FCsvTextDelimiterSetting"
                        .Add(New GUI.CsvText.FCsvTextItemSetting(myFileImportData))
                    Case "FCsvTextItemSetting"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() = True Then
                    myFileImportData.AppSetting.FormMaxPage = 4
                    .Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New GUI.CsvText.FCsvTextDelimiterSetting(myFileImportData))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' LDIF sequence is an optional selecter, item setting, then record selection, so 3 or 2 pages.
    ''' setLdfDefault runs each time the item page is pushed, including when back navigation
    ''' recreates it.
    ''' </summary>
    Private Sub nextFormControlLdif()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Ldf.FLdifItemSetting(myFileImportData))
                        setLdfDefault()
                    Case "FLdifItemSetting"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() = True Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New GUI.Ldf.FLdifItemSetting(myFileImportData))
                    setLdfDefault()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Structured text follows the LDIF pattern. setStructuredTextDefault is applied whenever the
    ''' item page is pushed, and FormMaxPage is 3 or 2.
    ''' </summary>
    Private Sub nextFormControlStructuredText()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData))
                        setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() = True Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData))
                    setStructuredTextDefault()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Decides whether the wizard opens with the file-selection page. It does in list-select limit
    ''' mode; otherwise only when ABBR entries come from a non-binary file. Without the limit, ABBR
    ''' from CSV gives True; ABBR from BIN, or TRACK or USER from any file, gives False.
    ''' </summary>
    Private Function isShowFileSelecter() As Boolean
        With myFileImportData
            If .Request.ImportLimitSetting.Limit = Constant.Fixed.ELimit.LIST_SELECT Then
                Return True
            Else
                If .Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                    If .SettingData.FileData.FileClass <> Constant.Fixed.EFileClass.BIN Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Fills LDIF attribute mappings for the import item only while the setting is unedited, so
    ''' returning to the item page keeps the user's choices. ABBR's third item depends on whether
    ''' the selected send mode is FAX.
    ''' </summary>
    Private Sub setLdfDefault()
        With myFileImportData.SettingData.LdfSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        .CmbItem01 = "cn"
                        If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
                            .CmbItem03 = "facsimiletelephoneNumber"
                        Else
                            .CmbItem03 = "mail"
                        End If
                    Case Constant.Fixed.EImportItem.TRACK
                        .CmbItem01 = "Ou"
                        .CmbPassword = "Ou"
                    Case Constant.Fixed.EImportItem.USER
                        .CmbItem01 = "cn"
                        .CmbPassword = "cn"
                        .CmbItem03 = "mail"
                        .CmbItem04 = "Ou"
                End Select
                ' The code page setting starts as the Windows code page and name of the system
                ' default encoding; it is set only in the unedited case.
                .CodePageDefault = True
                .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage
                .CodePageDefaultName = System.Text.Encoding.Default.EncodingName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same unedited-only rule as setLdfDefault, applied to structured-text field names; no code
    ''' page is set here.
    ''' </summary>
    Private Sub setStructuredTextDefault()
        With myFileImportData.SettingData.StructuredTextSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"
                        If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
                            .CmbItem03 = "OfficeFAXPhoneNumber"
                        Else
                            .CmbItem03 = "InternetAddress"
                        End If
                    Case Constant.Fixed.EImportItem.TRACK
                        .CmbItem011 = "OU"
                        .CmbPassword = "OU"
                    Case Constant.Fixed.EImportItem.USER
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"
                        .CmbPassword = "FirstName"
                        .CmbItem03 = "InternetAddress"
                        .CmbItem04 = "OU"
                End Select
            End If
        End With
    End Sub

#End Region

#Region "プライベートメソッド(Check)"

    ''' <summary>
    ''' Checks, before any page opens, whether the file and request leave something to import. On
    ''' False, Result.Status holds the reason.
    ''' </summary>
    Private Function chkFile() As Boolean
        With myFileImportData
            Try
                Select Case .SettingData.FileData.FileClass
                    Case Constant.Fixed.EFileClass.BIN
                        ' For binary files each import item has its own rule; an item other than
                        ' ABBR, TRACK or USER passes unchecked.
                        Select Case .Request.ImportItem
                            Case Constant.Fixed.EImportItem.ABBR
                                With .SettingData.FileData.Device.DeviceDataB02.Address
                                    ' A missing address collection means the file has no address
                                    ' entries at all.
                                    If .AbbrCollection Is Nothing Then
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    Dim flg As Boolean = False
                                    ' The file is usable if at least one entry is not marked
                                    ' deleted (EditFlag Registered, Appended or Modified), its send mode
                                    ' is enabled in the request, and the key field for that
                                    ' mode is not empty. The first such entry ends the scan.
                                    For idx As Integer = 0 To .AbbrCollection.Count - 1
                                        ' Entries with any other EditFlag are skipped. A send mode
                                        ' not listed below, or disabled in the request, never
                                        ' qualifies an entry.
                                        Select Case (.AbbrCollection(idx)).EditFlag
                                            Case EEditFlag.Registered, _
                                                 EEditFlag.Appended, _
                                                 EEditFlag.Modified

                                                Select Case .AbbrCollection(idx).SendConfiguration.AddressInfo.SendMode
                                                    Case "Email"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.EmailMode.ToInfo <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Fax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.FaxMode.PhoneNumber <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Ifax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.IfaxMode.ToInfo <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Smb"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.SmbMode.Host <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Ftp"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.FtpServerMode.User <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "IPAddressFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.IPAddressFaxMode.Host <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "SipFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax Then
                                                            If .AbbrCollection(idx).SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber <> "" Then
                                                                flg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                End Select
                                        End Select
                                    Next
                                    ' No qualifying entry, which includes an empty collection,
                                    ' rejects the file.
                                    If flg = False Then
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With

                            Case Constant.Fixed.EImportItem.TRACK
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication
                                    '2008.6.25 - (A) - S
                                    Select Case .AuthSetting.TrackMode.TrackType
                                        ' The file's track type must match the requested kind.
                                        ' None never qualifies. The account-password types fail
                                        ' when a password-type import is requested, and Password
                                        ' fails when it is not. Other type strings go on to the
                                        ' entry scan.
                                        Case "None"
                                            myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        Case "AccountPassword", "OnWithUserAuthentication"
                                            If myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                                                myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                                Return False
                                            End If
                                        Case "Password"
                                            If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                                myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                                Return False
                                            End If
                                    End Select
                                    '2008.6.25 - (A) - E

                                    If .TrackCollection Is Nothing Then
                                        ' A missing track collection rejects the file even after
                                        ' the type check passed.
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                    ' Password-type files need an entry with both TrackPassword
                                    ' and TrackInfo filled; other types need only TrackName. For
                                    ' example, an Appended entry with a password but empty info
                                    ' does not count under Password.
                                    Dim flg As Boolean = False
                                    For idx As Integer = 0 To .TrackCollection.Count - 1
                                        Select Case (.TrackCollection(idx)).EditFlag
                                            Case EEditFlag.Registered, _
                                                 EEditFlag.Appended, _
                                                 EEditFlag.Modified

                                                If .AuthSetting.TrackMode.TrackType = "Password" Then
                                                    If (.TrackCollection(idx).TrackSetting.TrackPassword <> "") _
                                                    And (.TrackCollection(idx).TrackSetting.TrackInfo <> "") Then
                                                        flg = True
                                                        Exit For
                                                    End If
                                                Else
                                                    If .TrackCollection(idx).TrackSetting.TrackName <> "" Then
                                                        flg = True
                                                        Exit For
                                                    End If
                                                End If
                                        End Select
                                    Next
                                    If flg = False Then
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With

                            Case Constant.Fixed.EImportItem.USER
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication
                                    '2008.6.25 - (A) - S
                                    If .AuthSetting.AuthMode.AuthType = "None" Then
                                        ' Authentication switched off in the file leaves no users
                                        ' to import.
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                    '2008.6.25 - (A) - E

                                    If .UserCollection Is Nothing Then
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                    ' Succeeds on the first kept entry whose UserName is not
                                    ' empty; deleted-state entries never count.
                                    Dim flg As Boolean = False
                                    For idx As Integer = 0 To .UserCollection.Count - 1
                                        Select Case (.UserCollection(idx)).EditFlag
                                            Case EEditFlag.Registered, _
                                                 EEditFlag.Appended, _
                                                 EEditFlag.Modified

                                                If .UserCollection(idx).AuthUserSetting.UserName <> "" Then
                                                    flg = True
                                                    Exit For
                                                End If
                                        End Select
                                    Next
                                    If flg = False Then
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With

                        End Select
                    ' Text-like files are only checked against the request options here, not
                    ' against file content.
                    Case Constant.Fixed.EFileClass.TEXT, Constant.Fixed.EFileClass.CSV
                        Select Case .Request.ImportItem
                            Case Constant.Fixed.EImportItem.ABBR
                                ' For ABBR imports at least one of Email, Fax or IFax must be
                                ' enabled; other send modes do not count, and TRACK or USER
                                ' imports pass.
                                If .Request.AbbrRequestItems.SendModeOptions.Email = False And _
                                   .Request.AbbrRequestItems.SendModeOptions.Fax = False And _
                                   .Request.AbbrRequestItems.SendModeOptions.IFax = False Then
                                    myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select
                    ' LDIF and structured text apply the same ABBR rule as text and CSV.
                    Case Constant.Fixed.EFileClass.LDIF, Constant.Fixed.EFileClass.STRUCTURED_TEXT
                        Select Case .Request.ImportItem
                            Case Constant.Fixed.EImportItem.ABBR
                                If .Request.AbbrRequestItems.SendModeOptions.Email = False And _
                                   .Request.AbbrRequestItems.SendModeOptions.Fax = False And _
                                   .Request.AbbrRequestItems.SendModeOptions.IFax = False Then
                                    myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                            Case Else
                                ' A password-type track import is refused as an unsupported format
                                ' for these classes, while USER and non-password TRACK requests
                                ' pass.
                                If .Request.ImportItem = Constant.Fixed.EImportItem.TRACK And _
                                   .Request.TrackRequestItems.TrackTypePassword = True Then
                                    myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                                    Return False
                                End If
                        End Select

                    ' Any file class other than those above, NONE included, is rejected as a
                    ' format error.
                    Case Else
                        '2008.7.23 - modify start
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                        Return False
                        '2008.7.23 - modify end
                End Select
                ' Reached only when no rule above rejected the file.
                Return True
            Catch ex As Exception
                ' An exception while reading the request or device data becomes a format error
                ' instead of propagating, so Execute returns it through the rejected-file path.
                myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                Return False
            End Try
        End With
    End Function

#End Region

End Class
