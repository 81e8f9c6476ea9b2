' Runs a modal, wizard-style file import into a device data object. Execute fills a fresh
' CFileImportData from the request and runs chkFile, which must pass before any form is built. It
' then shows a stack of forms one at a time until a form's dialog result ends the run. Every form
' is built with that same CFileImportData, so the forms and this controller share settings, the
' form stack and the result through it. nextFormControl picks each next page from the file class
' and the name of the form on top of the stack, and showdialogFormControl turns each button result
' into forward, back or cancel.
Imports System.Drawing
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed

''' <summary>
''' One instance can run Execute many times: each call builds a new myFileImportData, while
''' myRequest and myResult keep the last call's values for the Request and Result properties.
''' </summary>
Public Class CFileImportController

    Dim myRequest As New Data.CRequest
    Dim myResult As New Data.CResult

    ''' <summary>
    ''' Passed to every form's constructor, so forms read and write the same settings, AppSetting,
    ''' Forms stack and Result; Result.Status staying NONE is what keeps the dialog loop in Execute
    ''' running.
    ''' </summary>
    Dim myFileImportData As New Data.CFileImportData

    ''' <summary>
    ''' Execute overwrites this with a copy of its own argument, so a value set here beforehand is
    ''' not what Execute works from.
    ''' </summary>
    Public Property Request() As Data.CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal value As Data.CRequest)
            myRequest = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy of the shared result: a chkFile error status with no form shown, CANCEL or OK
    ''' from the wizard, or NONE with no data if anything throws.
    ''' </summary>
    Public Function Execute(ByVal objRequest As Data.CRequest) As Data.CResult

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            myFileImportData = New Data.CFileImportData
            With myFileImportData
                ' The controller and the shared data each receive the result of objRequest.Copy
                ' rather than the caller's object; later code reads .Request, not objRequest.
                myRequest = objRequest.Copy
                .Request = objRequest.Copy

                With .SettingData.FileData
                    .Name = myRequest.ImportData.FileName
                    .Data = myRequest.ImportData.FileData
                    .LineData = myRequest.ImportData.FileLineData
                    ' Device is optional in the request; chkFile dereferences it only for BIN
                    ' files, where a missing device throws and ends in ERROR_FILE_FORMAT.
                    If Not myRequest.ImportData.Device Is Nothing Then
                        .Device = myRequest.ImportData.Device.Copy
                    End If

                    ' Presets the delimiter page from FileData.FileClass as it stands here: tab
                    ' for TEXT, comma for CSV; other classes get no preset.
                    Select Case .FileClass
                        Case EFileClass.TEXT
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True
                        Case EFileClass.CSV
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True
                    End Select
                End With

                ' The check runs before any form exists, so an early return has nothing to
                ' dispose; the status chkFile set is what the caller sees.
                If Not (chkFile()) Then
                    myResult = .Result.Copy
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return myResult
                End If

                ' The message title must be set before the first form is created so its message
                ' boxes use the request's title.
                Utility.MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle
                ' Pushes the first page onto the empty stack; showdialogFormControl always shows
                ' the last element, so the stack must not be empty when the loop starts.
                nextFormControl()

                ' Shows the top form at least once; the loop ends only when a handler moves Status
                ' off NONE, which here means Cancel, or Yes on the record-select page setting OK.
                Do
                    showdialogFormControl()
                Loop While .Result.Status = EStatus.NONE

                myResult = .Result.Copy
                ' Forms popped by a back step were disposed when they were removed; this disposes
                ' the ones still on the stack.
                For Each objShownForm As Form In .Forms
                    objShownForm.Dispose()
                Next
                ' Only a finished wizard reports the file class and, for list-select limits,
                ' whether rows were picked by start row (ImportStartRow True gives START_ROW) or
                ' by selection.
                If .Result.Status = EStatus.OK Then
                    myResult.FileClass = .SettingData.FileData.FileClass
                    If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                        If .SettingData.ImportStartRow Then
                            myResult.LimitListSelect = ELimitListSelect.START_ROW
                        Else
                            myResult.LimitListSelect = ELimitListSelect.SELECT_ROW
                        End If
                    End If
                Else
                    ' Any other end, such as CANCEL, returns no imported data even if a form had
                    ' filled it.
                    myResult.DataObjectV31 = Nothing
                End If
            End With
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return myResult
        Catch ex As Exception
            ' On an exception the result reads as no outcome: Status NONE, FileClass NONE and no
            ' data.
            myResult.Status = EStatus.NONE
            myResult.FileClass = EFileClass.NONE
            myResult.DataObjectV31 = Nothing
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return myResult
        End Try

    End Function

    Public Property Result() As Data.CResult
        Get
            Return myResult
        End Get
        Set(ByVal value As Data.CResult)
            myResult = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the last form in Forms modally and applies its dialog result: Cancel ends the run, Yes
    ''' advances, No goes back one page, and any other result leaves the stack alone so the same
    ''' form is shown again.
    ''' </summary>
    Private Sub showdialogFormControl()
        Dim objForm As Form = myFileImportData.Forms(myFileImportData.Forms.Count - 1)

        With myFileImportData
            Dim objPoint As Point = .AppSetting.Point
            ' A stored point of (0,0) means no saved position and the form keeps its default
            ' placement; any other point, such as (0,120), places the form there manually.
            If Not (objPoint.X = 0 And .AppSetting.Point.Y = 0) Then
                objForm.StartPosition = FormStartPosition.Manual
                objForm.Location = .AppSetting.Point
            End If

            Dim dres As DialogResult = objForm.ShowDialog()
            Select Case dres
                Case System.Windows.Forms.DialogResult.Cancel
                    .Result.Status = EStatus.CANCEL
                    ' The loop in Execute tests .Result, so setting its Status is what stops the
                    ' dialogs.
                    myResult.Status = EStatus.CANCEL
                Case System.Windows.Forms.DialogResult.Yes
                    ' Yes on the last page adds no form and sets Status to OK instead.
                    nextFormControl()
                Case System.Windows.Forms.DialogResult.No
                    ' Back removes two forms, the current page and the one before it, and
                    ' nextFormControl then builds a new instance of the earlier page. Example:
                    ' [FileSelecter, Delimiter, Item] becomes [FileSelecter], then [FileSelecter,
                    ' Delimiter]. With two forms the stack empties and the first page is rebuilt.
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
    ''' Only the four file classes below get a page; chkFile rejects every other class with
    ''' ERROR_FILE_FORMAT before this is first called, so the stack always gets a first form.
    ''' </summary>
    Private Sub nextFormControl()
        Cursor.Current = Cursors.WaitCursor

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
    ''' <summary>
    ''' Pages are chosen by the Name of the top form, so each form's Name must equal these strings
    ''' exactly; a mismatch adds nothing and leaves Status NONE, so the same form is shown again.
    ''' </summary>
    Private Sub nextFormControlBin()
        With myFileImportData.Forms
            ' A non-empty stack means advance from the current page; an empty one means start, or
            ' restart after a back step from the second page.
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData)) 'FFileImportSelectRecord
                    Case "FFileImportSelectRecord"
                        ' Yes on the record-select page is the end of the BIN sequence.
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    ' FormMaxPage is the page count of this run: 2 with the file selector
                    ' (selector, record select), 1 without.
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
    ''' Sequence for TEXT and CSV: optional file selector, delimiter setting, item setting, then
    ''' record select.
    ''' </summary>
    Private Sub nextFormControlCsvText()

        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.CsvText.FCsvTextDelimiterSetting(myFileImportData)) 'FCsvTextDelimiterSetting
                    Case "FCsvTextDelimiterSetting"
                        .Add(New GUI.CsvText.FCsvTextItemSetting(myFileImportData)) 'FCsvTextItemSetting
                    Case "FCsvTextItemSetting"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData)) 'FFileImportSelectRecord
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    ' Four pages with the selector; three when the run starts at the delimiter
                    ' page.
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
    ''' Sequence for LDIF: optional file selector, item setting, then record select.
    ''' </summary>
    Private Sub nextFormControlLdif()

        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Ldf.FLdifItemSetting(myFileImportData)) 'FLdifItemSetting
                        ' Defaults are written after the item form is built but before it is
                        ' shown, and again each time the page is rebuilt after a back step.
                        setLdfDefault()
                    Case "FLdifItemSetting"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData)) 'FFileImportSelectRecord
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    ' Three pages with the selector, two without.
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
    ''' Sequence for STRUCTURED_TEXT: optional file selector, item setting, then record select, with
    ''' the same default handling as LDIF.
    ''' </summary>
    Private Sub nextFormControlStructuredText()

        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData)) 'FStructuredTextItemSetting
                        setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        .Add(New GUI.Common.FFileImportSelectRecord(myFileImportData)) 'FFileImportSelectRecord
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    ' Three pages with the selector, two without.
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
    ''' Decides whether the wizard opens on the file selector. A list-select limit always shows it;
    ''' otherwise only an ABBR import of a non-BIN file does. Example: USER from CSV without
    ''' LIST_SELECT gives False, so the run starts at the delimiter page.
    ''' </summary>
    Private Function isShowFileSelecter() As Boolean
        With myFileImportData
            If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                Return True
            Else
                If .Request.ImportItem = EImportItem.ABBR Then
                    If .SettingData.FileData.FileClass = EFileClass.BIN Then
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
    ''' Fills the LDIF column mappings with default attribute names for the import item, but only
    ''' while Edit is False, so once Edit is set, values from an earlier pass through the page stay
    ''' as they are.
    ''' </summary>
    Private Sub setLdfDefault()
        With myFileImportData.SettingData.LdfSetting
            If Not (.Edit) Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .CmbItem01 = "cn"
                        ' For ABBR the third mapping follows the selected send mode: FAX maps to a
                        ' fax number attribute, every other mode to mail.
                        If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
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

                ' The code page defaults to the platform's Encoding.Default, storing both its
                ' Windows code page number and its display name.
                .CodePageDefault = True
                .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage
                .CodePageDefaultName = System.Text.Encoding.Default.EncodingName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as setLdfDefault for structured text, splitting names into first and last name; no
    ''' code page is set here.
    ''' </summary>
    Private Sub setStructuredTextDefault()
        With myFileImportData.SettingData.StructuredTextSetting
            If Not (.Edit) Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"
                        If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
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

    ''' <summary>
    ''' Rejects a file with nothing importable before any form is shown, setting Result.Status to
    ''' the reason. For BIN the device data must hold at least one live entry of the requested kind;
    ''' text-based formats are checked only against the requested options. An unknown file class
    ''' gives ERROR_FILE_FORMAT.
    ''' </summary>
    Private Function chkFile() As Boolean

        Try
            With myFileImportData
                '取り込み対象の有無のチェック

                Select Case .SettingData.FileData.FileClass
                    Case EFileClass.BIN
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                ' A missing collection and a collection with no live entry both
                                ' give ERROR_FILE_TARGET_NOTHING.
                                With .SettingData.FileData.Device.DeviceDataB02.Address
                                    If CType(.AbbrCollection, Object) Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    ' One entry is enough. It counts only if its EditFlag is
                                    ' Registered, Appended or Modified, its send mode is enabled in the
                                    ' request, and that mode's key field is not empty.
                                    Dim chkData As Boolean = False
                                    For i As Integer = 0 To .AbbrCollection.Count - 1
                                        Select Case .AbbrCollection.Item(i).EditFlag
                                            Case Is = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                                        DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                                        DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                                ' Each mode has its own key field: ToInfo for Email
                                                ' and Ifax, PhoneNumber for Fax and SipFax, Host for
                                                ' Smb and IPAddressFax, User for Ftp. A SendMode
                                                ' string not listed here never counts.
                                                Select Case .AbbrCollection.Item(i).SendConfiguration.AddressInfo.SendMode
                                                    Case "Email"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.EmailMode.ToInfo = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Fax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Ifax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.IfaxMode.ToInfo = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Smb"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.SmbMode.Host = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Ftp"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.FtpServerMode.User = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "IPAddressFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.IPAddressFaxMode.Host = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "SipFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax Then
                                                            If Not (.AbbrCollection.Item(i).SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = "") Then
                                                                chkData = True
                                                                Exit For
                                                            End If
                                                        End If
                                                End Select
                                        End Select
                                    Next
                                    If Not (chkData) Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With

                            Case EImportItem.TRACK
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication
                                    ' The device's track type must agree with the request. "None"
                                    ' never passes; "AccountPassword" and
                                    ' "OnWithUserAuthentication" pass only when the request does
                                    ' not ask for the password type; "Password" passes only when
                                    ' it does. Any other type goes on to the entry check.
                                    Select Case .AuthSetting.TrackMode.TrackType
                                        Case Is = "None"
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        Case Is = "AccountPassword", "OnWithUserAuthentication"
                                            If myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                                                myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                                Return False
                                            End If
                                        Case Is = "Password"
                                            If Not (myFileImportData.Request.TrackRequestItems.TrackTypePassword) Then
                                                myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                                Return False
                                            End If
                                    End Select

                                    If CType(.TrackCollection, Object) Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    Dim chkData As Boolean = False
                                    For i As Integer = 0 To .TrackCollection.Count - 1
                                        Select Case .TrackCollection.Item(i).EditFlag
                                            Case Is = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                                        DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                                        DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                                ' Password-type entries need both TrackPassword and
                                                ' TrackInfo filled; every other type needs only
                                                ' TrackName. Example: an entry with a password but
                                                ' empty TrackInfo does not count.
                                                If .AuthSetting.TrackMode.TrackType = "Password" Then
                                                    If Not (.TrackCollection.Item(i).TrackSetting.TrackPassword = "") And _
                                                       Not (.TrackCollection.Item(i).TrackSetting.TrackInfo = "") Then
                                                        chkData = True
                                                        Exit For
                                                    End If
                                                Else
                                                    If Not (.TrackCollection.Item(i).TrackSetting.TrackName = "") Then
                                                        chkData = True
                                                        Exit For
                                                    End If
                                                End If
                                        End Select
                                    Next
                                    If Not (chkData) Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With

                            Case EImportItem.USER
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication
                                    ' User import is refused when the device has authentication
                                    ' off, before the collection is looked at.
                                    If .AuthSetting.AuthMode.AuthType = "None" Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    If CType(.UserCollection, Object) Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    Dim chkData As Boolean = False
                                    For i As Integer = 0 To .UserCollection.Count - 1
                                        Select Case .UserCollection.Item(i).EditFlag
                                            Case Is = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                                        DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                                        DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                                ' A live entry counts once its UserName is not
                                                ' empty.
                                                If Not (.UserCollection.Item(i).AuthUserSetting.UserName = "") Then
                                                    chkData = True
                                                    Exit For
                                                End If
                                        End Select
                                    Next
                                    If Not (chkData) Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With
                        End Select

                    Case EFileClass.TEXT, EFileClass.CSV
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                ' Text and CSV can only carry Email, Fax or IFax addresses, so at
                                ' least one of these three must be enabled; the other send-mode
                                ' options do not count here.
                                If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email And _
                                   Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax And _
                                   Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select

                    Case EFileClass.LDIF, EFileClass.STRUCTURED_TEXT
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email And _
                                   Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax And _
                                   Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                        End Select
                        ' Password-type track import is reported as an unsupported format for LDIF
                        ' and structured text, a different status from an empty target.
                        If .Request.ImportItem = EImportItem.TRACK And myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                            myFileImportData.Result.Status = EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                            Return False
                        End If

                    ' NONE and any class not handled above end here, which is what guarantees
                    ' nextFormControl a known class.
                    Case Else
                        myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
                        Return False
                End Select

                Return True

            End With
        Catch ex As Exception
            ' Any exception while reading the file data, such as a Nothing Device for a BIN file,
            ' is reported as a file format error.
            myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
            Return False
        End Try

    End Function
End Class
