' Runs a file-import wizard. The caller's request is copied into one shared CFileImportData
' object, and chkFile checks the file's content against what the request asks for. A chain of
' modal forms, picked by file class, is then shown until one of them sets a final status. Execute
' builds the shared state and drives the loop. nextFormControl appends the page that follows the
' current last form, and showdialogFormControl shows that last form and reacts to Next, Back and
' Cancel. Every form gets the same CFileImportData, so settings written by one page or by the
' default setters reach the later pages.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Common
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.CsvText
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Ldf
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Structured
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports System.Text

''' <summary>
''' Keeps one CFileImportData per Execute call as the working state for all wizard pages, and keeps
''' myResult so that the Result property still reports the last outcome after Execute returns.
''' </summary>
Public Class CFileImportController
    ''' <summary>
    ''' Request情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myRequest As Data.CRequest = New Data.CRequest
    ''' <summary>
    ''' Result情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myResult As Data.CResult = New Data.CResult
    ''' <summary>
    ''' データ処理結果情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myFileImportData As Data.CFileImportData = New Data.CFileImportData

    ''' <summary>
    ''' Execute overwrites myRequest with a copy of its own argument, so a value assigned here
    ''' before Execute has no effect on the import.
    ''' </summary>
    Public Property Request() As Data.CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal Value As Data.CRequest)
            myRequest = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the wizard's outcome: OK with the file class, CANCEL, an ERROR status from chkFile,
    ''' or NONE if an exception escapes. The sequence is: build fresh shared state, get the crypto
    ''' key if needed, preset delimiters, validate, show the first page, then loop dialogs until the
    ''' status is no longer NONE.
    ''' </summary>
    Public Function Execute(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest) As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult
        Try
            '----------------------------------------------------------------------
            ' マウスカーソルを砂時計型に変更する
            '----------------------------------------------------------------------
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' A new CFileImportData on each call means forms, settings and status from an earlier
            ' run never carry over.
            myFileImportData = New Data.CFileImportData
            With myFileImportData
                ' Two separate copies are taken. myRequest is the one read below to fill FileData,
                ' and .Request is the one the forms and the check routines read. Neither is the
                ' caller's object, so edits made during the wizard do not reach the caller.
                myRequest = objRequest.Copy()

                .Request = objRequest.Copy()
                '----------------------------------------------------------------------
                ' ファイル関連のデータセット
                '----------------------------------------------------------------------
                With .SettingData.FileData
                    .Name = myRequest.ImportData.FileName                           ' ファイル名
                    .Data = myRequest.ImportData.FileData                           ' データ（取り込みファイル）
                    .LineData = myRequest.ImportData.FileLineData
                    ' A BIN file that comes with device data uses a copy of it directly. Without
                    ' device data, the key dialog below must produce it.
                    If Not myRequest.ImportData.Device Is Nothing Then
                        .Device = myRequest.ImportData.Device.Copy
                    End If
                End With

                ' BIN で機器データが渡されない場合は、暗号化キーを入力させてファイルを復号する
                If myRequest.ImportData.Device Is Nothing AndAlso .SettingData.FileData.FileClass = Fixed.EFileClass.BIN Then
                    ' Any dialog result other than OK ends the import here. If the dialog already
                    ' set a status, for example an error, that status is kept instead of CANCEL.
                    If New GUI.Bin.FInputCryptoKey(myFileImportData).ShowDialog() <> DialogResult.OK Then
                        If .Result.Status = Fixed.EStatus.NONE Then .Result.Status = Fixed.EStatus.CANCEL
                        myResult = .Result.Copy()
                        Return myResult
                    End If
                End If

                '-------------------------------------------------------------------
                '   2013/06/07 対応 開始
                '-------------------------------------------------------------------
                'ファイル関連のデータセット
                '-------------------------------------------------------------------
                Select Case .SettingData.FileData.FileClass
                    ' Presets the delimiter page: TEXT starts with Tab checked and CSV with Comma
                    ' checked. Other file classes leave the delimiter setting untouched.
                    Case Fixed.EFileClass.TEXT
                        myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True      'タブ
                    Case Fixed.EFileClass.CSV
                        myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True    'カンマ
                End Select
                '-------------------------------------------------------------------
                '   2013/06/07 対応 終了
                '-------------------------------------------------------------------

                ' チェック処理
                If Not chkFile() Then
                    ' chkFile has already set the failure status, so the caller gets that error
                    ' without any page having been created.
                    myResult = .Result.Copy()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return myResult
                End If
                ' メッセージタイトルの設定
                MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle
                ' 初期フォームの表示
                Call nextFormControl()

                ' Each pass shows the current last form. Next adds a page, and Back rebuilds the
                ' previous one. The loop ends only when Cancel sets CANCEL or Next on the
                ' record-selection page sets OK. Any other dialog result leaves the status NONE,
                ' so the same form is shown again.
                Do
                    Call showdialogFormControl()
                Loop While .Result.Status = Fixed.EStatus.NONE
                '----------------------------------------------------------------------
                ' Resultの設定
                '----------------------------------------------------------------------
                myResult = .Result.Copy()
                ' The result is copied before disposal, so nothing in myResult depends on the
                ' forms. Every page still in the list is disposed here, because the forms are kept
                ' alive across the loop rather than disposed after each ShowDialog.
                For Each frmShown As Form In .Forms
                    frmShown.Dispose()
                Next
                ' Only a successful import reports the file class. A list-select limit also
                ' reports whether the user chose to start from a row or picked rows, based on
                ' ImportStartRow: True gives START_ROW and False gives SELECT_ROW.
                If .Result.Status = Fixed.EStatus.OK Then
                    myResult.FileClass = .SettingData.FileData.FileClass
                    If .Request.ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT Then
                        If .SettingData.ImportStartRow = True Then
                            myResult.LimitListSelect = Fixed.ELimitListSelect.START_ROW
                        Else
                            myResult.LimitListSelect = Fixed.ELimitListSelect.SELECT_ROW
                        End If
                    End If
                Else
                    ' On CANCEL or any other non-OK status, the data object is dropped so the
                    ' caller cannot use partial import data.
                    myResult.DataObject = Nothing
                End If

            End With

            '----------------------------------------------------------------------
            ' マウスカーソルをデフォルトに変更する
            '----------------------------------------------------------------------
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Return myResult

        Catch ex As Exception
            ' An unexpected exception is reported as status NONE with no file class and no data.
            ' This marks it apart from a user cancel and from the ERROR statuses set by chkFile.
            ' The fields of the current myResult are changed in place.
            myResult.Status = Constant.Fixed.EStatus.NONE
            myResult.FileClass = Constant.Fixed.EFileClass.NONE
            myResult.DataObject = Nothing
            '----------------------------------------------------------------------
            ' マウスカーソルをデフォルトに変更する
            '----------------------------------------------------------------------
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Return myResult

        End Try
    End Function

    ''' <summary>
    ''' Holds the value returned by the most recent Execute. Setting it replaces that value until
    ''' the next Execute.
    ''' </summary>
    Public Property Result() As Data.CResult
        Get
            Return myResult
        End Get
        Set(ByVal Value As Data.CResult)
            myResult = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows the last form in the Forms list modally and acts on how it was closed. It relies on
    ''' the list holding at least one form, which nextFormControl ensures before the first call.
    ''' </summary>
    Private Sub showdialogFormControl()
        Dim frm As Form = CType(myFileImportData.Forms.Item(myFileImportData.Forms.Count - 1), Form)
        With myFileImportData
            ' A saved point of (0, 0) is taken to mean no saved position, so the form keeps its
            ' own start position. Any other point places every page at the same screen location.
            If Not (.AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0) Then
                frm.StartPosition = FormStartPosition.Manual
                frm.Location = .AppSetting.Point
            End If

            ' The pages signal navigation through DialogResult: Yes means Next and No means Back.
            ' Cancel sets CANCEL in both the shared result and myResult, which ends the loop in
            ' Execute.
            Select Case frm.ShowDialog()
                Case DialogResult.Cancel
                    .Result.Status = Constant.Fixed.EStatus.CANCEL
                    myResult.Status = Constant.Fixed.EStatus.CANCEL
                Case DialogResult.Yes   'Next
                    Call nextFormControl()
                Case DialogResult.No    'Back
                    ' Back removes both the current page and the one before it, then calls
                    ' nextFormControl, which builds a fresh copy of the previous page after the
                    ' new last form. For CSV with [FileSelecter, Delimiter, ItemSetting], Back on
                    ' ItemSetting leaves [FileSelecter] and a new Delimiter page is added. With
                    ' [Delimiter, ItemSetting], the list becomes empty and the first-page branch
                    ' runs again.
                    CType(.Forms.Item(.Forms.Count - 1), Form).Dispose()
                    .Forms.Item(.Forms.Count - 1) = Nothing
                    .Forms.RemoveAt(.Forms.Count - 1)
                    CType(.Forms.Item(.Forms.Count - 1), Form).Dispose()
                    .Forms.Item(.Forms.Count - 1) = Nothing
                    .Forms.RemoveAt(.Forms.Count - 1)
                    Call nextFormControl()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Either appends the next wizard page for the current file class or, when the last page is
    ''' record selection, sets status OK. The wait cursor covers building the next form. File
    ''' classes not listed add nothing, but chkFile has already rejected them with
    ''' ERROR_FILE_FORMAT.
    ''' </summary>
    Private Sub nextFormControl()
        'マウスカーソルを砂時計にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Get FormList
        Select Case myFileImportData.SettingData.FileData.FileClass
            Case Fixed.EFileClass.BIN
                Call nextFormControlBin()
            Case Fixed.EFileClass.TEXT, Fixed.EFileClass.CSV
                Call nextFormControlCsvText()
            Case Fixed.EFileClass.LDIF
                Call nextFormControlLdif()
            Case Fixed.EFileClass.STRUCTURED_TEXT
                Call nextFormControlStructuredText()
        End Select
    End Sub

    ''' <summary>
    ''' The BIN chain is the optional FileSelecter followed by SelectRecord. Pages are matched by
    ''' the Name of the last form, so a form renamed in the designer would stop the chain from
    ''' advancing.
    ''' </summary>
    Private Sub nextFormControlBin()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FFileImportSelectRecord(Me.myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                ' FormMaxPage equals the number of pages this chain will show: 2 with the file
                ' selecter and 1 without. The same rule gives 4 or 3 for CSV/TEXT and 3 or 2 for
                ' LDIF and structured text.
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FFileImportFileSelecter(Me.myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 1
                    .Add(New FFileImportSelectRecord(Me.myFileImportData))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The TEXT and CSV chain is the optional FileSelecter, then DelimiterSetting, ItemSetting and
    ''' SelectRecord, each appended when the page before it is the last form.
    ''' </summary>
    Private Sub nextFormControlCsvText()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FCsvTextDelimiterSetting(Me.myFileImportData))
                    Case "FCsvTextDelimiterSetting"
                        .Add(New FCsvTextItemSetting(Me.myFileImportData))
                    Case "FCsvTextItemSetting"
                        .Add(New FFileImportSelectRecord(Me.myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 4
                    .Add(New FFileImportFileSelecter(Me.myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FCsvTextDelimiterSetting(Me.myFileImportData))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The LDIF chain is the optional FileSelecter, then LdifItemSetting and SelectRecord. The
    ''' item-setting defaults are written right after that page is created, and again whenever Back
    ''' rebuilds it.
    ''' </summary>
    Private Sub nextFormControlLdif()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FLdifItemSetting(Me.myFileImportData))
                        ' The defaults are written after the form object exists but before
                        ' showdialogFormControl shows it. setLdfDefault changes nothing if
                        ' LdfSetting.Edit is already True.
                        Call setLdfDefault()
                    Case "FLdifItemSetting"
                        .Add(New FFileImportSelectRecord(Me.myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(Me.myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FLdifItemSetting(Me.myFileImportData))
                    Call setLdfDefault()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The structured-text chain mirrors the LDIF one, using StructuredTextItemSetting and its own
    ''' default setter.
    ''' </summary>
    Private Sub nextFormControlStructuredText()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FStructuredTextItemSetting(Me.myFileImportData))
                        Call setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        .Add(New FFileImportSelectRecord(Me.myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(Me.myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FStructuredTextItemSetting(Me.myFileImportData))
                    Call setStructuredTextDefault()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The file selecter page is shown whenever the limit is LIST_SELECT. Otherwise it is shown
    ''' only for ABBR imports of non-BIN files. For example, a TRACK import without LIST_SELECT
    ''' skips it, and so does an ABBR import from BIN.
    ''' </summary>
    Private Function isShowFileSelecter() As Boolean
        With myFileImportData
            If .Request.ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT Then
                Return True
            Else
                If .Request.ImportItem = Fixed.EImportItem.ABBR Then
                    If .SettingData.FileData.FileClass = Fixed.EFileClass.BIN Then
                        Return False
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Fills the LDIF attribute choices for the import item, picking the FAX or mail attribute by
    ''' the chosen send mode for ABBR. It does this only while LdfSetting.Edit is False, so stored
    ''' choices are never overwritten when Edit is True.
    ''' </summary>
    Private Sub setLdfDefault()
        With myFileImportData.SettingData.LdfSetting
            If Not .Edit Then
                Select Case myFileImportData.Request.ImportItem
                    Case Fixed.EImportItem.ABBR
                        .CmbItem01 = "cn"                               '表示名
                        If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                            .CmbItem03 = "facsimiletelephoneNumber"     'FAX Number
                        Else
                            .CmbItem03 = "mail"                         'Email Address
                        End If
                    Case Fixed.EImportItem.TRACK
                        .CmbItem01 = "Ou"                               '部門ID
                        .CmbPassword = "Ou"                             '部門ID（暗証番号なしの場合の設定）
                    Case Fixed.EImportItem.USER
                        .CmbItem01 = "cn"                               '表示名
                        .CmbPassword = "cn"                             'ログイン名（暗証番号なしの場合の設定）
                        .CmbItem03 = "mail"                             'Email Address
                        .CmbItem04 = "Ou"                               '部門ID
                End Select

                ' The code page defaults to the process's default encoding, so both the code
                ' number and the display name come from that one Encoding instance.
                .CodePageDefault = True                                 '既定値([既定値の設定を使う]チェックボックスのチェック状態)
                .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage 'CodePage
                .CodePageDefaultName = System.Text.Encoding.Default.EncodingName    '既定値に設定されたコードページの表記
            End If
        End With
    End Sub

    ''' <summary>
    ''' Does the same for structured text as setLdfDefault does for LDIF, using field names instead
    ''' of attributes. Unlike the LDIF version, it sets no code page. Nothing is written once
    ''' StructuredTextSetting.Edit is True.
    ''' </summary>
    Private Sub setStructuredTextDefault()
        With myFileImportData.SettingData.StructuredTextSetting
            If Not .Edit Then
                Select Case myFileImportData.Request.ImportItem
                    Case Fixed.EImportItem.ABBR
                        .CmbItem011 = "FirstName"                       '宛先名
                        .CmbItem012 = "LastName"                        '宛先名
                        If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                            .CmbItem03 = "OfficeFAXPhoneNumber"         'FAX Number
                        Else
                            .CmbItem03 = "InternetAddress"              'Email Address
                        End If
                    Case Fixed.EImportItem.TRACK
                        .CmbItem011 = "OU"                              '部門ID
                        .CmbPassword = "OU"                             '部門ID（暗証番号なしの場合の設定）
                    Case Fixed.EImportItem.USER
                        .CmbItem011 = "FirstName"                       'ログイン名
                        .CmbItem012 = "LastName"                        'ログイン名
                        .CmbPassword = "FirstName"                      'ログイン名（暗証番号なしの場合の設定）
                        .CmbItem03 = "InternetAddress"                  'Email Address
                        .CmbItem04 = "OU"                               '部門ID
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True only if the file holds something the request can import. On failure it sets the
    ''' status that Execute passes back, ERROR_FILE_TARGET_NOTHING or ERROR_FILE_FORMAT. BIN files
    ''' are checked record by record against the device data, while the other classes are only
    ''' checked against the request flags.
    ''' </summary>
    Private Function chkFile() As Boolean
        '-------------------------------------------------------------------
        '   2013/05/30 対応 開始
        '-------------------------------------------------------------------
        Try
            With myFileImportData
                Select Case .SettingData.FileData.FileClass
                    Case Fixed.EFileClass.BIN
                        Select Case .Request.ImportItem
                            Case Fixed.EImportItem.ABBR
                                ' For BIN ABBR, success needs at least one address whose EditFlag
                                ' is Appended, Modified or Registered. Its send mode must also be
                                ' enabled in the request and have its key field filled: ToInfo for
                                ' Email and Ifax, PhoneNumber for Fax, Host for Smb and User for
                                ' Ftp.
                                Dim add As DRADEVIO.bt.psa.v2.DataObject.Device.CAddress = .SettingData.FileData.Device.DeviceDataB02.Address
                                If add.AbbrCollection Is Nothing Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                '-------------------------------------------------------------------
                                '   2014/01/30 対応 開始
                                '-------------------------------------------------------------------
                                Dim chk As Boolean = False
                                ' The loop stops at the first qualifying address. For example, an
                                ' address with SendMode "Fax" passes only when the Fax option is
                                ' on and PhoneNumber is not empty. With the option on but an empty
                                ' number it is skipped, and if every address is skipped, chk stays
                                ' False.
                                For iCnt As Integer = 0 To add.AbbrCollection.Count - 1
                                    Select Case add.AbbrCollection.Item(iCnt).EditFlag
                                        Case Common.CEnumDefine.EEditFlag.Appended, _
                                             Common.CEnumDefine.EEditFlag.Modified, _
                                             Common.CEnumDefine.EEditFlag.Registered
                                            Select Case add.AbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.SendMode
                                                Case "Email"
                                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email = True AndAlso _
                                                        Not add.AbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.EmailMode.ToInfo = "" Then
                                                        chk = True
                                                        Exit For
                                                    End If
                                                Case "Fax"
                                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax = True AndAlso _
                                                        Not add.AbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "" Then
                                                        chk = True
                                                        Exit For
                                                    End If
                                                Case "Ifax"
                                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax = True AndAlso _
                                                        Not add.AbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.IfaxMode.ToInfo = "" Then
                                                        chk = True
                                                        Exit For
                                                    End If
                                                Case "Smb"
                                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb = True AndAlso _
                                                        Not add.AbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.SmbMode.Host = "" Then
                                                        chk = True
                                                        Exit For
                                                    End If
                                                Case "Ftp"
                                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp = True AndAlso _
                                                        Not add.AbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.FtpServerMode.User = "" Then
                                                        chk = True
                                                        Exit For
                                                    End If
                                            End Select
                                    End Select
                                Next
                                If chk = False Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                '-------------------------------------------------------------------
                                '   2014/01/30 対応 終了
                                '-------------------------------------------------------------------
                            Case Fixed.EImportItem.TRACK
                                '-------------------------------------------------------------------
                                '   2013/06/05 対応 開始
                                '-------------------------------------------------------------------
                                Dim auth As DRADEVIO.bt.psa.v2.DataObject.Device.CAuthentication = .SettingData.FileData.Device.DeviceDataB02.Authentication
                                ' Matches the device's track type against the request. "None"
                                ' always fails. "AccountPassword" and "OnWithUserAuthentication"
                                ' fail when the request wants password-type tracking, and
                                ' "Password" fails when it does not. Any other type value passes
                                ' this step.
                                Select Case auth.AuthSetting.TrackMode.TrackType
                                    Case "None"
                                        myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    Case "AccountPassword", "OnWithUserAuthentication"  '2014/01/30 対応（1月09日のベース漏れ）
                                        '部門コード・暗証番号
                                        If myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                                            myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                    Case "Password"
                                        '暗証情報
                                        If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                            myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                End Select

                                ' Even after the type check passes, there must be a collection to
                                ' scan, or nothing can be imported.
                                If auth.TrackCollection Is Nothing Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                Dim iTrack As Integer
                                Dim bflg As Boolean = False

                                ' Success needs one live record, meaning an EditFlag of Appended,
                                ' Modified or Registered. For the "Password" type, both
                                ' TrackPassword and TrackInfo must be non-empty. For other types,
                                ' a non-empty TrackName is enough.
                                For iTrack = 0 To auth.TrackCollection.Count() - 1
                                    Select Case auth.TrackCollection.Item(iTrack).EditFlag
                                        Case Common.CEnumDefine.EEditFlag.Appended, _
                                            Common.CEnumDefine.EEditFlag.Modified, _
                                            Common.CEnumDefine.EEditFlag.Registered

                                            If auth.AuthSetting.TrackMode.TrackType = "Password" Then
                                                If Not auth.TrackCollection.Item(iTrack).TrackSetting.TrackPassword = "" And _
                                                    Not auth.TrackCollection.Item(iTrack).TrackSetting.TrackInfo = "" Then
                                                    'レコードが存在
                                                    bflg = True
                                                    Exit For
                                                End If
                                            Else
                                                If Not auth.TrackCollection.Item(iTrack).TrackSetting.TrackName = "" Then
                                                    'レコードが存在
                                                    bflg = True
                                                    Exit For
                                                End If
                                            End If
                                    End Select
                                Next

                                If Not bflg Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                '-------------------------------------------------------------------
                                '   2013/06/05 対応 終了
                                '-------------------------------------------------------------------
                            Case Fixed.EImportItem.USER
                                '-------------------------------------------------------------------
                                '   2013/06/05 対応 開始
                                '-------------------------------------------------------------------
                                Dim auth As DRADEVIO.bt.psa.v2.DataObject.Device.CAuthentication = .SettingData.FileData.Device.DeviceDataB02.Authentication

                                ' A USER import from BIN fails when authentication is off, when
                                ' there is no user collection, or when no live record has a
                                ' non-empty UserName.
                                If auth.AuthSetting.AuthMode.AuthType = "None" Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                If auth.UserCollection Is Nothing Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                Dim iUser As Integer
                                Dim bflg As Boolean = False
                                '#3636 Bug Fix
                                For iUser = 0 To auth.UserCollection.Count - 1
                                    ' Only Appended, Modified or Registered records count. Records
                                    ' with any other EditFlag are ignored, even if they have a
                                    ' user name.
                                    Select Case auth.UserCollection.Item(iUser).EditFlag
                                        Case Common.CEnumDefine.EEditFlag.Appended, _
                                            Common.CEnumDefine.EEditFlag.Modified, _
                                            Common.CEnumDefine.EEditFlag.Registered

                                            If Not auth.UserCollection.Item(iUser).AuthUserSetting.UserName = "" Then
                                                'レコードが存在
                                                bflg = True
                                                Exit For
                                            End If
                                    End Select
                                Next

                                If Not bflg Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                '-------------------------------------------------------------------
                                '   2013/06/05 対応 終了
                                '-------------------------------------------------------------------
                        End Select
                        Exit Select
                    ' TEXT and CSV have no device data yet. Only an ABBR request is checked here,
                    ' and it fails when Email, Fax and IFax are all off. TRACK and USER requests
                    ' pass without checks.
                    Case Fixed.EFileClass.TEXT, Fixed.EFileClass.CSV
                        Select Case .Request.ImportItem
                            Case Fixed.EImportItem.ABBR     'No.42対応 TRACK、USERを表示するように変更
                                If (Not .Request.AbbrRequestItems.SendModeOptions.Email _
                                    And Not .Request.AbbrRequestItems.SendModeOptions.Fax _
                                    And Not .Request.AbbrRequestItems.SendModeOptions.IFax) Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select
                    ' LDIF and structured text apply the same ABBR rule as TEXT/CSV. In addition,
                    ' password-type TRACK imports are refused as a format error.
                    Case Fixed.EFileClass.LDIF, Fixed.EFileClass.STRUCTURED_TEXT
                        Select Case .Request.ImportItem
                            Case Fixed.EImportItem.ABBR
                                If (Not .Request.AbbrRequestItems.SendModeOptions.Email _
                                    And Not .Request.AbbrRequestItems.SendModeOptions.Fax _
                                    And Not .Request.AbbrRequestItems.SendModeOptions.IFax) Then
                                    myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select

                        If (.Request.ImportItem = Fixed.EImportItem.TRACK And .Request.TrackRequestItems.TrackTypePassword = True) Then
                            myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_FORMAT
                            Return False
                        End If
                    ' File classes outside the handled set, NONE included, are rejected as format
                    ' errors, so nextFormControl never runs for them.
                    Case Else
                        myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_FORMAT
                        Return False
                End Select
            End With
            Return True
        Catch ex As Exception
            ' Any exception during the check is reported as a format error. For example, a BIN
            ' file whose Device or DeviceDataB02 is Nothing raises NullReferenceException on the
            ' first member access and lands here.
            myFileImportData.Result.Status = Fixed.EStatus.ERROR_FILE_FORMAT
            Return False
        End Try
        '-------------------------------------------------------------------
        '   2013/05/30 対応 終了
        '-------------------------------------------------------------------
    End Function

End Class
