' Runs a modal, page-by-page import wizard for one file and turns its outcome into a CResult.
' Execute copies the request into a shared CFileImportData and asks chkFile whether the file holds
' anything importable. It then keeps showing the last form in the shared Forms list, and each
' dialog result cancels, moves forward through nextFormControl, or steps back by dropping forms.
' nextFormControl passes to a routine for the file class, which reads the Name of the form on top
' of the stack to pick the next form or to mark the wizard OK. Every form gets the same
' CFileImportData, so the settings they change are what Execute reads afterwards.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

''' <summary>
''' FileImportController
''' </summary>
Public Class CFileImportController

    ''' <summary>リクエスト</summary>
    Private myRequest As New CRequest
    ''' <summary>リザルト</summary>
    Private myResult As New CResult
    ''' <summary>FileImportData</summary>
    Private myFileImportData As New CFileImportData

#Region "プロパティ"
    ''' <summary>
    ''' Request
    ''' </summary>
    ''' <value>CRequest</value>
    Public Property Request() As CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal Value As CRequest)
            myRequest = Value
        End Set
    End Property
#End Region

#Region "メソッドExecute"
    ''' <summary>
    ''' Execute
    ''' </summary>
    ''' <param name="objRequest">CRequest</param>
    ''' <returns>CResult</returns>
    Public Function Execute(ByVal objRequest As CRequest) As CResult
        ' Any exception inside the wizard is caught below and reported as Status NONE with no file
        ' class and no data object, so NONE coming back from Execute means the wizard did not
        ' finish.
        Try
            ' The wait cursor set here is put back to Default on each of the three return paths.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            myFileImportData = New CFileImportData
            With myFileImportData
                ' The controller and the shared data each get the result of their own Copy call;
                ' the file fields below and all wizard forms read these copies, never objRequest
                ' itself.
                myRequest = objRequest.Copy
                .Request = (objRequest.Copy)
                ' Loads the file name, raw data and line data into the settings. Device is copied
                ' only when the request has one; otherwise it keeps whatever the new
                ' CFileImportData starts with, and the BIN checks in chkFile read it.
                With .SettingData.FileData
                    .Name = myRequest.ImportData.FileName
                    .Data = myRequest.ImportData.FileData
                    .LineData = myRequest.ImportData.FileLineData
                    If Not myRequest.ImportData.Device Is Nothing Then
                        .Device = myRequest.ImportData.Device.Copy
                    End If
                End With
                'ファイル種類によって設定するCSV/テキスト判定
                Select Case .SettingData.FileData.FileClass
                    ' A TEXT file starts with the tab delimiter ticked and a CSV file with the
                    ' comma; other classes leave both delimiter flags as initialized.
                    Case EFileClass.TEXT
                        myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True
                    Case EFileClass.CSV
                        myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True
                End Select

                ' When chkFile rejects the file no form is ever created; its error status is
                ' copied into the result and returned at once.
                If chkFile() = False Then
                    myResult = .Result.Copy
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Return myResult
                Else
                    ' The shared message-box title is set before any page is shown, so messages
                    ' raised by the pages carry the caller's title.
                    MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle
                    'Form制御
                    nextFormControl()

                    ' nextFormControl above has pushed the first page. Each pass shows the page on
                    ' top of Forms, and the loop ends only once Status leaves NONE: in this class,
                    ' CANCEL on Cancel, or OK when the record-selection page answers Yes. Any
                    ' other dialog result leaves Status at NONE and the same top page is shown
                    ' again.
                    Do
                        showdialogFormControl()
                    Loop While .Result.Status = EStatus.NONE

                    ' The result is copied before the forms are disposed. Forms shown with
                    ' ShowDialog are not disposed when they close, so every form still on the
                    ' stack is disposed here.
                    myResult = .Result.Copy
                    For Each myShownForm As Form In .Forms
                        myShownForm.Dispose()
                    Next
                    ' Only a finished wizard reports the file class and, for a LIST_SELECT limit,
                    ' the selection mode: ImportStartRow True gives START_ROW, False gives
                    ' SELECT_ROW. Any other outcome, such as CANCEL, drops the data object.
                    If .Result.Status = EStatus.OK Then
                        myResult.FileClass = (.SettingData.FileData.FileClass)
                        If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                            If (.SettingData.ImportStartRow) Then
                                myResult.LimitListSelect = ELimitListSelect.START_ROW
                            Else
                                myResult.LimitListSelect = ELimitListSelect.SELECT_ROW
                            End If
                        End If
                    Else
                        myResult.DataObjectV23 = Nothing
                    End If
                End If
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return myResult
            End With
        Catch ex As Exception
            ' Exception path: status, file class and data object are cleared, while any other
            ' fields of the existing myResult keep their earlier values.
            myResult.Status = EStatus.NONE
            myResult.FileClass = EFileClass.NONE
            myResult.DataObjectV23 = Nothing
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return myResult
        End Try
    End Function
#End Region

#Region "プロパティResult"
    ''' <summary>
    '''Result
    ''' </summary>
    ''' <value>CResult</value>
    Public Property Result() As CResult
        Get
            Return myResult
        End Get
        Set(ByVal Value As CResult)
            myResult = Value
        End Set
    End Property
#End Region

#Region "Form制御"
    ''' <summary>
    ''' showdialogFormControl
    ''' </summary>
    Private Sub showdialogFormControl()
        ' The page shown is always the last entry of Forms, so at least one form must already be
        ' on the stack; Execute makes sure of this by calling nextFormControl before the loop.
        Dim myForm As Form = myFileImportData.Forms(myFileImportData.Forms.Count - 1)
        With myFileImportData
            'Form 表示位置の設定
            If Not (.AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0) Then
                myForm.StartPosition = FormStartPosition.Manual
                myForm.Location = .AppSetting.Point
            End If

            ' Dialog results drive navigation: Cancel ends the wizard, Yes advances, and No goes
            ' back one page.
            Select Case myForm.ShowDialog()
                Case DialogResult.Cancel
                    .Result.Status = EStatus.CANCEL
                    myResult.Status = EStatus.CANCEL
                Case DialogResult.Yes
                    nextFormControl()
                ' Going back disposes and removes the two top forms, then lets nextFormControl
                ' push the page that follows the form now on top, so the previous page is rebuilt
                ' fresh. Example for CSV: with [FileSelecter, DelimiterSetting, ItemSetting], No
                ' on ItemSetting leaves [FileSelecter] and a new DelimiterSetting is pushed. If
                ' those two were the only forms, the stack is empty and the first page is rebuilt.
                ' With a single form the second index is out of range and the exception reaches
                ' Execute's Catch.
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
    ''' 制御Form
    ''' </summary>
    Private Sub nextFormControl()
        ' Shows the wait cursor while the next form is built, then dispatches on the file class.
        ' TEXT and CSV share one page sequence. A class not listed pushes no form and sets no
        ' status.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Select Case myFileImportData.SettingData.FileData.FileClass
            Case EFileClass.BIN
                nextFormControlBin()
            Case EFileClass.TEXT, EFileClass.CSV
                nextFormControlCsvText()
            Case EFileClass.LDIF
                nextFormControlLdif()
            Case EFileClass.STRUCTURED_TEXT
                nextFormControlStructuredText()
        End Select

    End Sub
#End Region

#Region "ファイル種類に従ってForm制御"
    ''' <summary>
    ''' nextFormControlBin
    ''' </summary>
    Private Sub nextFormControlBin()
        ' With an empty stack the routine pushes the first page and records FormMaxPage, the page
        ' count of the chosen path. Otherwise it pushes the page after the top form, or on record
        ' selection sets Status OK, which ends Execute's loop. BIN runs FileSelecter then
        ' SelectRecord, so FormMaxPage is 2 with the selector and 1 without.
        With myFileImportData.Forms
            If .Count > 0 Then

                ' Pages are matched by their Name string, so a top form whose Name is not among
                ' these literals adds nothing, and the same page is shown again.
                Select Case DirectCast(myFileImportData.Forms(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        myFileImportData.Forms.Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select

            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 2
                    myFileImportData.Forms.Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 1
                    myFileImportData.Forms.Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                End If
            End If

        End With
    End Sub
    ''' <summary>
    ''' nextFormControlCsvText
    ''' </summary>
    Private Sub nextFormControlCsvText()
        ' CSV and TEXT run FileSelecter, delimiter settings, item settings and then record
        ' selection, so FormMaxPage is 4 with the selector and 3 when the wizard starts at the
        ' delimiter page.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case DirectCast(myFileImportData.Forms(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        myFileImportData.Forms.Add(New GUI.CsvText.FCsvTextDelimiterSetting(myFileImportData))
                    Case "FCsvTextDelimiterSetting"
                        myFileImportData.Forms.Add(New GUI.CsvText.FCsvTextItemSetting(myFileImportData))
                    Case "FCsvTextItemSetting"
                        myFileImportData.Forms.Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 4
                    myFileImportData.Forms.Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 3
                    myFileImportData.Forms.Add(New GUI.CsvText.FCsvTextDelimiterSetting(myFileImportData))
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' nextFormControlLdif
    ''' </summary>
    Private Sub nextFormControlLdif()
        ' LDIF runs FileSelecter, LDIF item settings and then record selection (3 or 2 pages).
        ' setLdfDefault runs each time the item page is pushed, including when going back rebuilds
        ' it.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case DirectCast(myFileImportData.Forms(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        myFileImportData.Forms.Add(New GUI.Ldf.FLdifItemSetting(myFileImportData))
                        setLdfDefault()
                    Case "FLdifItemSetting"
                        myFileImportData.Forms.Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    myFileImportData.Forms.Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    myFileImportData.Forms.Add(New GUI.Ldf.FLdifItemSetting(myFileImportData))
                    setLdfDefault()
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' nextFormControlStructuredText
    ''' </summary>
    Private Sub nextFormControlStructuredText()
        ' Structured text follows the LDIF pattern with its own item page (3 or 2 pages), and
        ' setStructuredTextDefault runs each time that page is pushed.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case DirectCast(myFileImportData.Forms(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        myFileImportData.Forms.Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData))
                        setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        myFileImportData.Forms.Add(New GUI.Common.FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    myFileImportData.Forms.Add(New GUI.Common.FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    myFileImportData.Forms.Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData))
                    setStructuredTextDefault()
                End If

            End If
        End With
    End Sub
    ''' <summary>
    ''' ファイル選択画面を表示するか？
    ''' </summary>
    ''' <returns>True;表示, False : 表示しない</returns>
    Private Function isShowFileSelecter() As Boolean
        ' Decides whether the wizard opens on the file selector. A LIST_SELECT limit always shows
        ' it; otherwise only an ABBR import of a non-BIN file does. Example: a USER import of a
        ' CSV with no list limit returns False, so the wizard starts at the delimiter page with
        ' FormMaxPage 3.
        With myFileImportData
            If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                Return True
            ElseIf .Request.ImportItem = EImportItem.ABBR Then
                If .SettingData.FileData.FileClass = EFileClass.BIN Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End With
    End Function
#End Region

#Region "デフォルト設定"
    ''' <summary>
    ''' setLdfDefault
    ''' </summary>
    Private Sub setLdfDefault()
        ' Prefills the LDIF attribute combos for the import item, but only while Edit is False, so
        ' values marked as edited survive when the item page is rebuilt. Import items other than
        ' ABBR, TRACK and USER get no combo values yet still get the code-page defaults.
        With myFileImportData.SettingData.LdfSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .CmbItem01 = "cn"
                        ' Any send mode other than FAX, not only email, maps item 03 to the mail
                        ' attribute.
                        If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                            .CmbItem03 = "facsimiletelephoneNumber"
                        Else
                            .CmbItem03 = "mail"
                        End If
                    Case EImportItem.TRACK
                        .CmbItem01 = "Ou"
                        .CmbPassword = "Ou"
                    Case EImportItem.USER
                        .CmbItem01 = "cn"
                        .CmbPassword = "cn"
                        .CmbItem03 = "mail"
                        .CmbItem04 = "Ou"
                End Select
                .CodePageDefault = True
                ' The default code page is whatever Encoding.Default returns on the running
                ' platform, stored both as its Windows code page number and as its display name.
                .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage
                .CodePageDefaultName = System.Text.Encoding.Default.EncodingName
            End If

        End With
    End Sub
    ''' <summary>
    ''' setStructuredTextDefault
    ''' </summary>
    Private Sub setStructuredTextDefault()
        ' Mirrors setLdfDefault with structured-text field names and a first/last name pair for
        ' item 01. It sets no code-page defaults, and it too leaves settings alone once Edit is
        ' True.
        With myFileImportData.SettingData.StructuredTextSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"
                        If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                            .CmbItem03 = "OfficeFAXPhoneNumber"
                        Else
                            .CmbItem03 = "InternetAddress"
                        End If
                    Case EImportItem.TRACK
                        .CmbItem011 = "OU"
                        .CmbPassword = "OU"
                    Case EImportItem.USER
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

#Region "ファイル名チェック"
    ''' <summary>
    ''' ファイル名チェック
    ''' </summary>
    ''' <returns>Bool</returns>
    Private Function chkFile() As Boolean
        ' Check that runs before any page is built: returns False with Result.Status set when the
        ' file cannot yield anything for the requested import item. Any exception, such as a BIN
        ' file with no Device or address block, is turned into ERROR_FILE_FORMAT by the Catch
        ' below.
        Try
            With myFileImportData
                Select Case .SettingData.FileData.FileClass
                    Case EFileClass.BIN
                        Dim myAddress As bt.psa.v2.DataObjectV23.Device.CAddress
                        Dim myAuthentication As bt.psa.v2.DataObjectV23.Device.CAuthentication
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                ' A null AbbrCollection means the file holds no destinations at
                                ' all.
                                myAddress = .SettingData.FileData.Device.DeviceDataB02.Address
                                If myAddress.AbbrCollection Is Nothing Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                Else
                                    Dim Flg As Boolean = False
                                    For i As Integer = 0 To myAddress.AbbrCollection.Count() - 1
                                        ' Only entries flagged Registered, Appended or Modified count, and any
                                        ' other edit flag is ignored. One usable entry is enough,
                                        ' so the loop stops at the first.
                                        Select Case myAddress.AbbrCollection(i).EditFlag
                                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                                ' Beyond the edit flag, an entry counts only when
                                                ' its send mode is enabled in the request and that
                                                ' mode's key field is filled: ToInfo for Email and
                                                ' Ifax, PhoneNumber for Fax and SipFax, Host for Smb
                                                ' and IPAddressFax, User for Ftp. Other send-mode
                                                ' strings never count. Example: a Fax entry with a
                                                ' number is skipped when the request disables Fax.
                                                Select Case myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.SendMode
                                                    Case "Email"
                                                        '　eMail
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.EmailMode.ToInfo <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If
                                                    Case "Fax"
                                                        'Fax
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.FaxMode.PhoneNumber <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If
                                                    Case "Ifax"
                                                        'Ifax
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.IfaxMode.ToInfo <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If
                                                    Case "Smb"
                                                        'Smb
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.SmbMode.Host <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If
                                                    Case "Ftp"
                                                        'Ftp
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.FtpServerMode.User <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If
                                                    Case "IPAddressFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.IPAddressFaxMode.Host <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If
                                                    Case "SipFax"
                                                        'SipFax
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax AndAlso myAddress.AbbrCollection(i).SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber <> "" Then
                                                            Flg = True
                                                            Exit For
                                                        End If

                                                End Select
                                        End Select
                                    Next i
                                    ' Flg stays False when no entry qualified, including for an
                                    ' empty collection, and that is reported as nothing to import.
                                    If Flg = False Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End If
                            Case EImportItem.TRACK
                                myAuthentication = .SettingData.FileData.Device.DeviceDataB02.Authentication
                                ' The file's track type must agree with the request. None never
                                ' qualifies. AccountPassword and OnWithUserAuthentication qualify
                                ' only when the request does not ask for password-type tracking,
                                ' and Password only when it does. Other type strings pass this
                                ' step unchecked.
                                Select Case myAuthentication.AuthSetting.TrackMode.TrackType
                                    Case "None"
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False

                                    Case "AccountPassword", "OnWithUserAuthentication"
                                        If .Request.TrackRequestItems.TrackTypePassword Then
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                    Case "Password"
                                        If .Request.TrackRequestItems.TrackTypePassword = False Then
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                End Select
                                ' The list is tested for null only after the type test, so a type
                                ' mismatch is reported even when the file has no track entries.
                                If myAuthentication.TrackCollection Is Nothing Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                Else
                                    Dim Flg As Boolean = False
                                    For i As Integer = 0 To myAuthentication.TrackCollection.Count() - 1
                                        Select Case myAuthentication.TrackCollection(i).EditFlag
                                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                                ' Password-type tracking needs an entry with both a
                                                ' password and track info; every other type needs
                                                ' only a track name.
                                                If myAuthentication.AuthSetting.TrackMode.TrackType = "Password" Then
                                                    If myAuthentication.TrackCollection(i).TrackSetting.TrackPassword <> "" And _
                                                     myAuthentication.TrackCollection(i).TrackSetting.TrackInfo <> "" Then
                                                        Flg = True
                                                        Exit For
                                                    End If
                                                Else
                                                    If myAuthentication.TrackCollection(i).TrackSetting.TrackName <> "" Then
                                                        Flg = True
                                                        Exit For
                                                    End If
                                                End If
                                        End Select
                                    Next i
                                    If Flg = False Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End If
                            Case EImportItem.USER
                                myAuthentication = .SettingData.FileData.Device.DeviceDataB02.Authentication
                                ' User entries count only when authentication is switched on in
                                ' the file, and then only if a Registered, Appended or Modified
                                ' entry has a user name.
                                If myAuthentication.AuthSetting.AuthMode.AuthType = "None" Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                Else
                                    If myAuthentication.UserCollection Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    Else
                                        Dim Flg As Boolean = False
                                        For i As Integer = 0 To myAuthentication.UserCollection.Count() - 1
                                            Select Case myAuthentication.UserCollection(i).EditFlag
                                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                                    If myAuthentication.UserCollection(i).AuthUserSetting.UserName <> "" Then
                                                        Flg = True
                                                        Exit For
                                                    End If
                                            End Select
                                        Next i
                                        If Flg = False Then
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                    End If
                                End If
                        End Select

                    ' For text-based classes no file content is examined, only the request. An
                    ' ABBR import needs at least one of Email, Fax or IFax enabled; enabling only
                    ' Smb, Ftp or the other modes does not pass.
                    Case EFileClass.TEXT, EFileClass.CSV
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email = False And _
                                   myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax = False And _
                                   myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax = False Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select
                    Case EFileClass.LDIF, EFileClass.STRUCTURED_TEXT
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email = False And _
                                   myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax = False And _
                                   myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax = False Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select

                        ' LDIF and structured text also reject password-type track imports,
                        ' reported as a format error rather than as missing targets.
                        If .Request.ImportItem = EImportItem.TRACK And .Request.TrackRequestItems.TrackTypePassword Then
                            myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
                            Return False
                        End If
                    ' Any other class, including NONE, is rejected as a format error, so Execute
                    ' never enters the form loop for a class nextFormControl has no pages for.
                    Case Else
                        myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
                        Return False
                End Select
            End With
            ' Reached when no branch rejected the file; import items with no case above, such as
            ' TRACK from a CSV, pass without any check.
            Return True
        Catch ex As Exception
            myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
            Return False
        End Try
    End Function
#End Region
End Class
