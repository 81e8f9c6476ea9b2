' Runs a modal, multi-page import wizard for a BIN, CSV, TEXT, LDIF or structured-text file and
' returns its outcome as a result object. Execute builds one shared data object that holds the
' request, the file data, the settings, the list of open forms and the running result, and every
' form is constructed with that same object. chkFile validates the file and request first.
' nextFormControl then appends the first page, and showdialogFormControl keeps showing the last
' form in the list, appending or dropping pages according to its dialog result. The loop ends once
' the shared result status leaves NONE; every form is then disposed and the status, file class and
' list-selection mode are copied out.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.Common
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.CsvText
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.Ldf
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.Structured
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.Info.Parameter

''' <summary>
''' Keeps the request and result of the latest Execute call in its fields. The shared data field is
''' re-created at the start of each Execute, so no forms, settings or status from an earlier run
''' carry over. The form-flow helpers read CardType from myRequest, while the rest read the request
''' held in the shared data.
''' </summary>
Public Class CFileImportController

#Region "変数定義...プロパティから呼ばれる"
    ''' <summary>
    ''' リクエスト
    ''' </summary>
    Private myRequest As New CRequest
    ''' <summary>
    ''' 実行結果
    ''' </summary>
    Private myResult As New CResult
#End Region

    ''' <summary>
    ''' データ
    ''' </summary>
    Private myFileImportData As New CFileImportData

    ''' <summary>
    ''' リクエスト
    ''' </summary>
    Public Property Request() As CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal Value As CRequest)
            ' Execute replaces this field with a copy of its own argument, so a value assigned
            ' here beforehand is not the request Execute works with.
            myRequest = Value
        End Set
    End Property

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    Public Function Execute(ByVal objRequest As CRequest) As CResult

        ' Any exception during setup or while the dialogs run ends in the catch below, which
        ' resets the result instead of passing the exception to the caller.
        Try
            ' ######################################
            ' wait cursor
            ' ######################################
            Cursor.Current = Cursors.WaitCursor

            myFileImportData = New CFileImportData
            ' Both the controller field and the shared data take the result of Copy() rather than
            ' the caller's object, so pages change the shared request without touching the
            ' argument.
            With myFileImportData
                ' リクエスト
                myRequest = objRequest.Copy()
                .Request = objRequest.Copy()
                ' ファイル
                ' - 取込ファイル情報
                With .SettingData.FileData
                    ' Name, raw data and line data are assigned as given. Device data is copied
                    ' only when the request carries some; otherwise the file data's own DeviceData
                    ' is left as it was.
                    .Name = myRequest.ImportData.FileName
                    .Data = myRequest.ImportData.FileData
                    .LineData = myRequest.ImportData.FileLineData
                    If Not myRequest.ImportData.DeviceData Is Nothing Then
                        .DeviceData = myRequest.ImportData.DeviceData.Copy()
                    End If
                    ' A TEXT file opens the delimiter page with tab checked and a CSV file with
                    ' comma checked; every other class leaves the delimiter setting untouched.
                    Select Case .FileClass
                        Case EFileClass.TEXT
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True
                        Case EFileClass.CSV
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True
                    End Select
                End With

                ' ファイル形式チェック
                If chkFile() = False Then
                    ' A failed check happens before any form exists, so only the status chkFile
                    ' stored in the shared result is copied out and the cursor restored; there is
                    ' nothing to dispose.
                    myResult = .Result.Copy()
                    Cursor.Current = Cursors.Default
                    Return myResult
                End If
                ' ######################################
                ' メッセージボックス出力時タイトル文字指定
                ' ######################################
                Utility.MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle

                ' ######################################
                ' ファイル選択後、次のGUI設定
                ' ######################################
                nextFormControl()
                ' ######################################
                ' GUIを表示(Result設定)
                ' ######################################
                Do
                    ' The first nextFormControl call above ran on an empty list and appended the
                    ' first page. Each pass here shows the last form. Cancel, or a Yes on the
                    ' final record page, moves the shared status off NONE and ends the loop. Any
                    ' other outcome leaves it NONE and shows whichever form is now last.
                    showdialogFormControl()
                Loop While (.Result.Status = EStatus.NONE)

                ' 実行結果
                myResult = .Result.Copy()
                ' The result is copied before disposal, and disposal runs for every outcome,
                ' cancel included, so no page outlives the call.
                For Each objShownForm As Form In .Forms
                    objShownForm.Dispose()
                Next
                ' Only an OK run reports the file class and, under a list-selection limit, the row
                ' mode; any other status clears the device data from the returned result.
                If .Result.Status = EStatus.OK Then
                    ' 取り込みファイル形式
                    myResult.FileClass = .SettingData.FileData.FileClass
                    ' 上限リスト選択時
                    If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                        ' ImportStartRow True maps to START_ROW (import from the selected row on),
                        ' False to SELECT_ROW (only the selected rows).
                        If .SettingData.ImportStartRow Then
                            ' 選択行より開始
                            myResult.LimitListSelect = ELimitListSelect.START_ROW
                        Else
                            ' 選択行のみ
                            myResult.LimitListSelect = ELimitListSelect.SELECT_ROW
                        End If
                    End If
                Else
                    ' 取込結果
                    myResult.DeviceData = Nothing
                End If
            End With

            ' ######################################
            ' wait cursor
            ' ######################################
            Cursor.Current = Cursors.Default

            Return myResult

        Catch ex As Exception
            ' The exception itself is not passed on. The caller sees NONE status, NONE file class
            ' and no device data, which differs from both CANCEL and the error statuses chkFile
            ' sets.
            myResult.Status = EStatus.NONE
            myResult.FileClass = EFileClass.NONE
            myResult.DeviceData = Nothing

            ' ######################################
            ' wait cursor
            ' ######################################
            Cursor.Current = Cursors.Default

            Return myResult
        End Try

    End Function

    ''' <summary>
    ''' 実行結果
    ''' </summary>
    Public Property Result() As CResult
        Get
            ' Returns the result of the latest Execute, or before any call the result object
            ' created with the controller.
            Return myResult
        End Get
        Set(ByVal Value As CResult)
            myResult = Value
        End Set
    End Property

    ''' <summary>
    ''' GUI表示制御
    ''' </summary>
    Private Sub showdialogFormControl()

        With Me
            ' The last entry of the list is the page to show; pages are pushed onto and popped off
            ' its end.
            Dim objForm As Form = CType(.myFileImportData.Forms(.myFileImportData.Forms.Count - 1), Form)
            ' Stays Nothing unless the record page needs a CardType. When it is set, the first
            ' branch shows that form and exits, so the generic branch never shows it a second
            ' time.
            Dim objFFileImportSelectRecord As FFileImportSelectRecord = Nothing
            ' The cast applies only when the third form is FFileImportSelectRecord. That is the
            ' case for CSV/TEXT without the file selector, and for LDIF or structured text with it.
            ' CardType is handed over before ShowDialog.
            If .myFileImportData.Forms.Count = 3 AndAlso TypeOf objForm Is FFileImportSelectRecord And Me.myRequest.CardType <> ECardType.Other Then
                objFFileImportSelectRecord = CType(objForm, FFileImportSelectRecord)
                objFFileImportSelectRecord.CardType = Me.myRequest.CardType
            End If
            With .myFileImportData
                ' A saved point of (0,0) keeps the form's own start position; any other point
                ' places the form manually at that location.
                If .AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0 Then
                Else
                    objForm.StartPosition = FormStartPosition.Manual
                    objForm.Location = .AppSetting.Point
                End If
                If Not objFFileImportSelectRecord Is Nothing Then
                    ' Dialog results are handled exactly as in the generic branch below; only the
                    ' CardType hand-off differs.
                    Select Case objFFileImportSelectRecord.ShowDialog()
                        Case DialogResult.Cancel
                            ' 中止(キャンセルボタン)
                            .Result.Status = EStatus.CANCEL
                            ' Both results are set, but the loop in Execute tests the shared
                            ' status and then overwrites myResult with a copy of it.
                            myResult.Status = EStatus.CANCEL
                        Case DialogResult.Yes
                            ' 選択行のみ・選択行より開始(前へボタン)
                            nextFormControl()
                        Case DialogResult.No
                            ' 選択行まで(スキップボタン)
                            '   末尾の[FFileImportSelectRecord.vb]を削除
                            '   末尾の[選択行の設定.vb]を削除
                            CType(.Forms(.Forms.Count - 1), Form).Dispose()
                            .Forms(.Forms.Count - 1) = Nothing
                            .Forms.RemoveAt(.Forms.Count - 1)
                            CType(.Forms(.Forms.Count - 1), Form).Dispose()
                            .Forms(.Forms.Count - 1) = Nothing
                            .Forms.RemoveAt(.Forms.Count - 1)

                            nextFormControl()
                        Case Else
                    End Select
                    Exit Sub
                End If
                Select Case objForm.ShowDialog()
                    Case DialogResult.Cancel
                        ' 中止(キャンセルボタン)
                        .Result.Status = EStatus.CANCEL
                        myResult.Status = EStatus.CANCEL

                    ' nextFormControl appends the page that follows the current one. When the
                    ' current page is the record page, it instead sets OK, which ends the loop in
                    ' Execute.
                    Case DialogResult.Yes
                        ' 選択行のみ・選択行より開始(前へボタン)
                        nextFormControl()

                    ' Drops the last two pages and lets nextFormControl append the page after
                    ' whichever form is now last. For CSV with the file selector, [selector,
                    ' delimiter, items, record] becomes [selector, delimiter], and the item page
                    ' is appended again. For BIN with the selector the list empties and the first
                    ' page is rebuilt. Removing two entries relies on the list holding at least
                    ' two forms.
                    Case DialogResult.No
                        ' 選択行まで(スキップボタン)
                        '   末尾の[FFileImportSelectRecord.vb]を削除
                        '   末尾の[選択行の設定.vb]を削除
                        CType(.Forms(.Forms.Count - 1), Form).Dispose()
                        ' Each removed entry is disposed and cleared before RemoveAt, so the list
                        ' never keeps a disposed form.
                        .Forms(.Forms.Count - 1) = Nothing
                        .Forms.RemoveAt(.Forms.Count - 1)
                        CType(.Forms(.Forms.Count - 1), Form).Dispose()
                        .Forms(.Forms.Count - 1) = Nothing
                        .Forms.RemoveAt(.Forms.Count - 1)

                        nextFormControl()

                    ' Any other dialog result changes nothing: the status stays NONE and the same
                    ' form is shown again on the next pass.
                    Case Else
                End Select
            End With
        End With

    End Sub

    ''' <summary>
    ''' GUI制御：次の設定画面へ
    ''' </summary>
    Private Sub nextFormControl()

        ' Sets the wait cursor while the next page is built; it is not restored here, but Execute
        ' restores it once the wizard ends.
        Cursor.Current = Cursors.WaitCursor

        ' chkFile has already rejected every class outside these four with ERROR_FILE_FORMAT, so
        ' the empty Else branch is not reached from Execute.
        Select Case myFileImportData.SettingData.FileData.FileClass
            Case EFileClass.BIN
                ' ######################################
                ' BIN制御
                ' ######################################
                nextFormControlBin()
            Case EFileClass.TEXT, EFileClass.CSV
                ' ######################################
                ' CSV/TEXT制御
                ' ######################################
                nextFormControlCsvText()
            Case EFileClass.LDIF
                ' ######################################
                ' LDIF制御
                ' ######################################
                nextFormControlLdif()
            Case EFileClass.STRUCTURED_TEXT
                ' ######################################
                ' 構造化テキスト制御
                ' ######################################
                nextFormControlStructuredText()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' GUI制御：次の設定画面へ(BIN制御)
    ''' </summary>
    Private Sub nextFormControlBin()

        ' Dispatches on the Name of the last form, so each form's Name must equal these strings. A
        ' last form with any other name adds nothing and leaves the status NONE. BIN pages run
        ' selector then record page, or the record page alone.
        With myFileImportData.Forms
            If .Count > 0 Then
                Dim objForm As Form = CType(.Item(.Count - 1), Form)
                Select Case objForm.Name
                    Case "FFileImportFileSelecter"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        '選択行のみ・選択行より開始(前へボタン)で選択行の設定画面へ戻るため
                        With myFileImportData
                            ' Reaching this with the record page last means that page was
                            ' confirmed, so the wizard completes with OK.
                            .Result.Status = EStatus.OK
                        End With
                End Select
            Else
                ' Runs only on the first call of a run, while the list is empty. FormMaxPage is
                ' set once here and matches the number of pages this path will append.
                If isShowFileSelecter() = True Then
                    ' ######################################
                    ' フォーム総ページ数：２枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    ' ######################################
                    ' フォーム総ページ数：１枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 1
                    .Add(New FFileImportSelectRecord(myFileImportData))
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' GUI制御：次の設定画面へ(CSV/TEXT制御)
    ''' </summary>
    Private Sub nextFormControlCsvText()

        ' Page order is file selector (when shown), delimiter page, item page, record page: four
        ' pages with the selector and three without, as FormMaxPage records.
        With myFileImportData.Forms
            If .Count > 0 Then
                Dim objForm As Form = CType(.Item(.Count - 1), Form)
                Select Case objForm.Name
                    Case "FFileImportFileSelecter"
                        .Add(New FCsvTextDelimiterSetting(myFileImportData))

                    Case "FCsvTextDelimiterSetting"
                        .Add(New FCsvTextItemSetting(myFileImportData))

                    Case "FCsvTextItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))

                    Case "FFileImportSelectRecord"
                        '選択行のみ・選択行より開始(前へボタン)で選択行の設定画面へ戻るため
                        With myFileImportData
                            .Result.Status = EStatus.OK
                        End With
                End Select
            Else
                If isShowFileSelecter() = True Then
                    ' ######################################
                    ' フォーム総ページ数：４枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 4
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    ' ######################################
                    ' フォーム総ページ数：３枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 3

                    .Add(New FCsvTextDelimiterSetting(myFileImportData))
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' GUI制御：次の設定画面へ(LDF)
    ''' </summary>
    Private Sub nextFormControlLdif()

        ' Page order is file selector (when shown), LDIF item page, record page. On both paths
        ' setLdfDefault runs right after the item page is appended, so its defaults are in place
        ' before ShowDialog first shows that page.
        With myFileImportData.Forms
            If .Count > 0 Then
                Dim objForm As Form = CType(.Item(.Count - 1), Form)
                Select Case objForm.Name
                    Case "FFileImportFileSelecter"
                        .Add(New FLdifItemSetting(myFileImportData))
                        Call setLdfDefault()
                    Case "FLdifItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        '選択行のみ・選択行より開始(前へボタン)で選択行の設定画面へ戻るため
                        With myFileImportData
                            .Result.Status = EStatus.OK
                        End With
                End Select
            Else
                If isShowFileSelecter() = True Then
                    ' ######################################
                    ' フォーム総ページ数：３枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    ' ######################################
                    ' フォーム総ページ数：２枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FLdifItemSetting(myFileImportData))
                    Call setLdfDefault()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' GUI制御：次の設定画面へ(構造化テキスト)
    ''' </summary>
    Private Sub nextFormControlStructuredText()

        ' Follows the same flow as the LDIF case, using the structured-text item page and
        ' setStructuredTextDefault.
        With myFileImportData.Forms
            If .Count > 0 Then
                Dim objForm As Form = CType(.Item(.Count - 1), Form)
                Select Case objForm.Name
                    Case "FFileImportFileSelecter"
                        .Add(New FStructuredTextItemSetting(myFileImportData))
                        Call setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        '選択行のみ・選択行より開始(前へボタン)で選択行の設定画面へ戻るため
                        With myFileImportData
                            .Result.Status = EStatus.OK
                        End With
                End Select
            Else
                If isShowFileSelecter() = True Then
                    ' ######################################
                    ' フォーム総ページ数：３枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    ' ######################################
                    ' フォーム総ページ数：２枚
                    ' ######################################
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FStructuredTextItemSetting(myFileImportData))
                    Call setStructuredTextDefault()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' ファイル選択の表示可否
    ''' </summary>
    ''' <returns>表示する：True、表示しない：False </returns>
    Private Function isShowFileSelecter() As Boolean
        ' Starts False and is never set True; True comes only from the early Returns.
        Dim val_bln_Return As Boolean

        With myFileImportData
            ' A list-selection limit always shows the selector, even for BIN. Otherwise only an
            ' ABBR import shows it, and not from a BIN file. For example, a TRACK import from CSV
            ' without list selection skips the selector and starts at the delimiter page.
            If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                Return True
            End If
            If myFileImportData.Request.ImportItem = EImportItem.ABBR Then
                If myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
                    Return False
                End If
                Return True
            End If
            val_bln_Return = False

        End With

        Return val_bln_Return
    End Function

    ''' <summary>
    ''' LDIFの項目をデフォルト値に設定する
    ''' </summary>
    Private Sub setLdfDefault()
        ' Defaults are written only while Edit is False. Mappings already marked as edited keep
        ' their values when a skip re-appends the item page, as in [selector, item, record]
        ' becoming [selector] and then [selector, item].
        With myFileImportData.SettingData.LdfSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .CmbItem01 = "cn"

                        ' For ABBR the third mapping follows the send mode chosen in the settings:
                        ' FAX selects the fax-number attribute, and any other mode selects the
                        ' mail attribute.
                        If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
                            ' Fax
                            .CmbItem03 = "facsimiletelephoneNumber"
                        Else
                            ' Email
                            .CmbItem03 = "mail"
                        End If

                    Case EImportItem.TRACK
                        ' TRACK maps both the first item and the password to the same attribute.
                        .CmbItem01 = "Ou"
                        .CmbPassword = "Ou"

                    Case EImportItem.USER
                        .CmbItem01 = "cn"
                        .CmbPassword = "cn"
                        .CmbItem03 = "mail"
                        .CmbItem04 = "Ou"
                End Select

                ' code page
                .CodePageDefault = True
                ' The code page defaults are taken from System.Text.Encoding.Default and are set
                ' whatever the import item is, but still only while Edit is False.
                .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage
                .CodePageDefaultName = System.Text.Encoding.Default.EncodingName
            End If
        End With
    End Sub

    ''' <summary>
    ''' 構造化テキストの項目をデフォルト値に設定する
    ''' </summary>
    Private Sub setStructuredTextDefault()
        ' Uses the same Edit rule as setLdfDefault, but unlike the LDIF defaults it sets no code
        ' page.
        With myFileImportData.SettingData.StructuredTextSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        ' ABBR and USER spread the name over two mappings, first name and last
                        ' name.
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"

                        If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
                            ' Fax
                            .CmbItem03 = "OfficeFAXPhoneNumber"
                        Else
                            ' Email
                            .CmbItem03 = "InternetAddress"
                        End If

                    Case EImportItem.TRACK
                        .CmbItem011 = "OU"
                        .CmbPassword = "OU"

                    Case EImportItem.USER
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"
                        ' USER takes the password mapping from the first-name field.
                        .CmbPassword = "FirstName"
                        .CmbItem03 = "InternetAddress"
                        .CmbItem04 = "OU"

                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' 入力データのファイル形式チェック
    ''' </summary>
    ''' <returns>正常：True、異常：False  </returns>
    Private Function chkFile() As Boolean
        ' Any exception during the checks, such as an entry value CStr cannot convert to String,
        ' is reported as ERROR_FILE_FORMAT.
        Try

            ' ######################################
            ' ファイル内容チェック
            ' ######################################
            With myFileImportData
                ' Returns True only when no rule below fails. Each failure stores its status in
                ' the shared result before returning False, and Execute copies that status out.
                Select Case .SettingData.FileData.FileClass
                    Case EFileClass.BIN
                        ' アドレス帳
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                ' A BIN address book passes as soon as one entry is marked
                                ' appended, modified or registered, uses a send mode the request
                                ' enables, and has a non-empty value in that mode's own field.
                                If .SettingData.FileData.DeviceData.AbbrCollection Is Nothing Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                                ' ファイル内容チェック
                                Dim bln_EnableSendMode As Boolean = False
                                ' Entries are Hashtables keyed by EAbbrKey, and Exit For stops at
                                ' the first qualifying entry. A missing key yields Nothing, which
                                ' VB string comparison treats as equal to "", so a missing field
                                ' counts as empty.
                                For Each Item As Hashtable In .SettingData.FileData.DeviceData.AbbrCollection
                                    ' Entries with any other edit flag are ignored, whatever their
                                    ' content.
                                    Select Case Item(EAbbrKey.EditFlag)
                                        Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                                            ' 追加・変更・済
                                            Select Case Item(EAbbrKey.SendMode)
                                                ' Example: with only Fax enabled, an appended entry
                                                ' with SendMode Email and an address is passed over,
                                                ' while a modified entry with SendMode Fax and a
                                                ' phone number sets the flag and ends the scan.
                                                Case ESendMode.Email
                                                    ' メール
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email = True Then
                                                        If CStr(Item(EAbbrKey.EmailToInfo)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.Fax
                                                    ' ファクス
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax = True Then
                                                        If CStr(Item(EAbbrKey.FaxPhoneNumber)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.Ifax
                                                    ' インターネットファクス
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax = True Then
                                                        If CStr(Item(EAbbrKey.IFaxToInfo)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.Smb
                                                    ' スキャンtoSMB
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb = True Then
                                                        If CStr(Item(EAbbrKey.SmbHost)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.Ftp
                                                    ' スキャンtoFTP
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp = True Then
                                                        If CStr(Item(EAbbrKey.FtpAddress)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.IPAddressFax
                                                    ' IPアドレスFAX
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax = True Then
                                                        If CStr(Item(EAbbrKey.IPAddressFaxHost)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.SipFax
                                                    ' SIPファクス
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax = True Then
                                                        If CStr(Item(EAbbrKey.SipFaxPhoneNumber)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.WebDav
                                                    ' WebDAV
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.WebDav = True Then
                                                        If CStr(Item(EAbbrKey.WebDavAddress)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Case ESendMode.IPFAXT38
                                                    ' IPファクスT38
                                                    If Me.myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPFaxT38 = True Then
                                                        If CStr(Item(EAbbrKey.IPFaxT38LineSetting)) <> "" Then
                                                            bln_EnableSendMode = True
                                                            Exit For
                                                        End If
                                                    End If
                                            End Select
                                    End Select
                                Next
                                If bln_EnableSendMode = False Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                            Case EImportItem.TRACK

                                ' The file's track type must agree with the request. None always
                                ' fails. Password passes only when the request asks for
                                ' password-only tracking, while AccountPassword,
                                ' OnWithUserAuthentication and UserSelect pass only when it does
                                ' not. Any other type passes this step unchecked.
                                Select Case myFileImportData.SettingData.FileData.DeviceData.TrackType
                                    Case ETrackType.None
                                        Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False

                                    Case ETrackType.AccountPassword, ETrackType.OnWithUserAuthentication
                                        If Me.myFileImportData.Request.TrackRequestItems.TrackTypePassword = True Then
                                            Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                    Case ETrackType.Password
                                        If Me.myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                            Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                    Case ETrackType.UserSelect
                                        If Me.myFileImportData.Request.TrackRequestItems.TrackTypePassword = True Then
                                            Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                End Select

                                If .SettingData.FileData.DeviceData.TrackCollection Is Nothing Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                                ' ファイル内容チェック
                                Dim bln_Track As Boolean = False
                                ' A Password-type file needs an entry with both password and info
                                ' filled; an entry missing either is skipped even if it has a
                                ' name. Every other type needs only a non-empty name.
                                For Each Item As Hashtable In .SettingData.FileData.DeviceData.TrackCollection
                                    Select Case Item(ETrackKey.EditFlag)
                                        Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                                            ' 追加・変更・済
                                            ' 空情報チェック
                                            If .SettingData.FileData.DeviceData.TrackType = ETrackType.Password Then
                                                ' パスワードのみ
                                                If CStr(Item(ETrackKey.TrackPassword)) = "" Or CStr(Item(ETrackKey.TrackInfo)) = "" Then
                                                    Continue For
                                                End If
                                                bln_Track = True
                                                Exit For
                                            End If
                                            ' ユーザー名
                                            If CStr(Item(ETrackKey.TrackName)) <> "" Then
                                                bln_Track = True
                                                Exit For
                                            End If
                                    End Select
                                Next
                                If bln_Track = False Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                            Case EImportItem.USER

                                ' AuthType None fails. Any other type needs a user collection, and
                                ' a request for server authentication is then rejected as an
                                ' unsupported format before any entry is scanned.
                                Select Case .SettingData.FileData.DeviceData.AuthType
                                    Case EAuthType.None
                                        Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    Case Else
                                        If .SettingData.FileData.DeviceData.UserCollection Is Nothing Then
                                            Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                        If .Request.UserRequestItems.AuthTypeServer = True Then
                                            Me.myFileImportData.Result.Status = EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                                            Return False
                                        End If
                                End Select

                                ' ファイル内容チェック
                                Dim bln_User As Boolean = False
                                ' Passes on the first appended, modified or registered entry with
                                ' a non-empty user name.
                                For Each Item As Hashtable In .SettingData.FileData.DeviceData.UserCollection
                                    Select Case Item(EUserKey.EditFlag)
                                        Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                                            ' 追加・変更・済
                                            If CStr(Item(EUserKey.UserName)) <> "" Then
                                                bln_User = True
                                                Exit For
                                            End If
                                    End Select
                                Next
                                If bln_User = False Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select
                    ' CSV and TEXT content is not inspected here. Only an ABBR request is checked,
                    ' and it fails when all five of Email, Fax, IFax, Smb and Ftp are off; every
                    ' other import item passes.
                    Case EFileClass.TEXT, EFileClass.CSV
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                If .Request.AbbrRequestItems.SendModeOptions.Email = False And _
                                    .Request.AbbrRequestItems.SendModeOptions.Fax = False And _
                                    .Request.AbbrRequestItems.SendModeOptions.IFax = False And _
                                    .Request.AbbrRequestItems.SendModeOptions.Smb = False And _
                                    .Request.AbbrRequestItems.SendModeOptions.Ftp = False Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select
                    ' For LDIF and structured text, ABBR needs one of Email, Fax or IFax enabled.
                    ' USER rejects server authentication and TRACK rejects password-only, both
                    ' reported as unsupported formats.
                    Case EFileClass.LDIF, EFileClass.STRUCTURED_TEXT
                        ' 対象情報
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                ' アドレス帳
                                If .Request.AbbrRequestItems.SendModeOptions.Email = False And _
                                    .Request.AbbrRequestItems.SendModeOptions.Fax = False And _
                                    .Request.AbbrRequestItems.SendModeOptions.IFax = False Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                            Case EImportItem.USER
                                ' ユーザー
                                ' 認証方式
                                If .Request.UserRequestItems.AuthTypeServer = True Then
                                    Me.myFileImportData.Result.Status = EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                                    Return False
                                End If
                        End Select
                        If .Request.ImportItem = EImportItem.TRACK And .Request.TrackRequestItems.TrackTypePassword = True Then
                            ' トラック
                            ' パスワードのみ対応なし
                            Me.myFileImportData.Result.Status = EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                            Return False
                        End If
                    ' Every other file class, NONE included, is rejected here as a format error
                    ' before any page is built.
                    Case Else
                        Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
                        Return False
                End Select
            End With
            Return True

        Catch ex As Exception
            Me.myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
            Return False

        End Try

    End Function

End Class
