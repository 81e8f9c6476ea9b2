' Runs a file-import wizard as a chain of modal dialogs. Execute copies the request into a fresh
' CFileImportData, checks the loaded file with chkFile, then keeps showing the top form of the
' shared Forms stack until the shared result status leaves NONE. The nextFormControl helpers pick
' the next page from the file class and the Name of the form on top, or set status OK after the
' record-selection form. showdialogFormControl turns each dialog's Yes, No or Cancel into a push,
' a pop or a status. Stack, settings and result all live in the one CFileImportData that every
' form receives, so forms and controller exchange state only through it.
#Region " Imports "
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.CsvText
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Common
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.FFixed
#End Region

''' <summary>
''' コントローラークラス.
''' </summary>
''' <remarks></remarks>
Public Class CFileImportController
    ' ========================================================================
    ' メンバ変数
    ' ========================================================================
#Region " メンバ変数 "
    ''' <summary>
    ''' Copy of the request taken at the start of Execute. The Request property exposes it, and
    ''' Execute reads the file name, content, line data and device from it.
    ''' </summary>
    Private myRequest As New Data.CRequest
    ''' <summary>
    ''' Outcome handed back to the caller. After the wizard ends, Execute replaces it with a Copy()
    ''' of the shared result, so the Result property returns whatever the last Execute left here.
    ''' </summary>
    Private myResult As New Data.CResult
    ''' <summary>
    ''' Shared wizard state. Execute replaces it with a new instance on every call, so each run
    ''' starts with an empty form stack and default settings.
    ''' </summary>
    Private myFileImportData As New CFileImportData()
#End Region

    ' ========================================================================
    ' プロパティー
    ' ========================================================================
#Region " PROPERTY "
    ''' <summary>
    ''' Assigning this does not influence the next Execute, which overwrites the field with a copy
    ''' of its own argument.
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
    ''' Drives the whole import and returns its outcome. Status OK means the user went past the last
    ''' page and CANCEL means a dialog was cancelled. An ERROR_ status set by chkFile means the file
    ''' was rejected before any form was created.
    ''' </summary>
    Public Function Execute(ByVal objRequest As Data.CRequest) As Data.CResult

        Try
            '-------------------------------------------------
            'マウス　カーソルを 待機形 に変更
            '-------------------------------------------------
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            '-------------------------------------------------
            myFileImportData = New CFileImportData()
            With myFileImportData
                '-------------------------------------------------
                '入力されたパラメータをで初期化
                '-------------------------------------------------
                myRequest = objRequest.Copy()
                ' Both myRequest and the shared data get their own Copy() of the argument; the
                ' argument object itself is not kept.
                .Request = objRequest.Copy()

                '-------------------------------------------------
                'Request Fileデータ設定
                '-------------------------------------------------
                With .SettingData.FileData
                    ' File name, content and line data are taken from the request. The file class
                    ' switched on below is read from FileData only after these have been assigned.
                    .Name = myRequest.ImportData.FileName
                    .Data = myRequest.ImportData.FileData
                    .LineData = myRequest.ImportData.FileLineData
                    If Not myRequest.ImportData.Device Is Nothing Then
                        ' The device is copied only when the request carries one. The BIN checks
                        ' in chkFile walk this device's authentication data.
                        .Device = myRequest.ImportData.Device.Copy()
                    End If

                    '-------------------------------------------------
                    'Fileの項目区切り初期化
                    '-------------------------------------------------
                    Select Case .FileClass
                        ' Pre-ticks the delimiter matching the file type: tab for TEXT, comma for
                        ' CSV. Other classes leave the delimiter settings as they are.
                        Case EFileClass.TEXT
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True
                        Case EFileClass.CSV
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True
                    End Select
                End With

                'Filte片方の時、エラー設定してresultに返す
                If Not chkFile() Then
                    ' A rejected file returns at once with the status chkFile stored. The message
                    ' title is not set and no form is created.
                    myResult = .Result.Copy()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return myResult
                End If
                '-------------------------------------------------
                'ウィンドウタイトル設定
                MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle
                '-------------------------------------------------
                'FORM設定＆表示
                nextFormControl()
                '-------------------------------------------------
                Do
                    ' Each pass shows the top form once; the navigation helpers change the stack
                    ' or the status. The loop ends as soon as status is anything other than NONE,
                    ' for example OK after the last page or CANCEL.
                    showdialogFormControl()
                Loop While .Result.Status = EStatus.NONE
                ' The returned result is a Copy() of the shared one; the file class, list-select
                ' and data-object changes below are written to that copy.
                myResult = .Result.Copy()
                ' Every form still on the stack is disposed once the wizard ends, whatever the
                ' status. Back-navigation has already disposed the forms it popped.
                For Each frmShown As Form In .Forms
                    frmShown.Dispose()
                Next
                If .Result.Status = EStatus.OK Then
                    myResult.FileClass = .SettingData.FileData.FileClass
                    ' LimitListSelect is set only for LIST_SELECT requests: START_ROW when the
                    ' ImportStartRow setting is True, otherwise SELECT_ROW. For other limits it
                    ' keeps the value the copied result carried.
                    If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                        If .SettingData.ImportStartRow Then
                            myResult.LimitListSelect = ELimitListSelect.START_ROW
                        Else
                            myResult.LimitListSelect = ELimitListSelect.SELECT_ROW
                        End If
                    End If
                Else
                    ' Any outcome other than OK drops the imported data object from the returned
                    ' result.
                    myResult.DataObjectEmPPh10 = Nothing
                End If
            End With
            '-------------------------------------------------
            'マウス　カーソルを 標準形 に変更
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Return myResult
        Catch ex As Exception
            '-------------------------------------------------
            'Catchした時、エラー設定してresultに返す
            myResult.Status = EStatus.NONE
            ' On an exception, status is reported as NONE, not an ERROR_ value, with file class
            ' NONE and no data object. Other fields keep whatever myResult held when the exception
            ' occurred.
            myResult.FileClass = EFileClass.NONE
            myResult.DataObjectEmPPh10 = Nothing
            '-------------------------------------------------
            'マウス　カーソルを 標準形 に変更
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Return myResult
        End Try
    End Function

    ''' <summary>
    ''' Returns the result of the most recent Execute, or the CResult created with the controller if
    ''' Execute has not run.
    ''' </summary>
    Public Property Result() As Data.CResult
        Get
            Return myResult
        End Get
        Set(ByVal value As Data.CResult)
            myResult = value
        End Set
    End Property
#End Region

    ' ========================================================================
    ' メソッド
    ' ========================================================================
#Region " Methods "
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   画面表示
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Sub showdialogFormControl()

        '-------------------------------------------------
        'forms->Start
        'showdiologにインサート
        Dim frmChild_Image As Form

        ' Shows the top form of the stack modally and maps its DialogResult. Cancel sets status
        ' CANCEL, Yes advances through nextFormControl, and No goes back one page. Any other
        ' result changes neither stack nor status, so the loop in Execute shows the same form
        ' again.
        With myFileImportData
            '-------------------------------------------------
            frmChild_Image = CType(.Forms(.Forms.Count - 1), Form)

            '-------------------------------------------------
            '表示位置の設定
            With .AppSetting
                ' A saved point of (0,0) leaves the form's own start position. Any other point,
                ' such as (120,80), switches the form to manual placement at that location.
                If (.Point.X = 0 And .Point.Y = 0) = False Then
                    frmChild_Image.StartPosition = FormStartPosition.Manual
                    frmChild_Image.Location = .Point
                End If
            End With

            '-------------------------------------------------
            'キャンセルエラーの場合
            '-------------------------------------------------
            Select Case frmChild_Image.ShowDialog()
                Case DialogResult.Cancel  'キャンセル
                    ' Writing the status to the shared result is what ends the loop in Execute.
                    .Result.Status = EStatus.CANCEL
                    myResult.Status = EStatus.CANCEL
                    Exit Sub
                Case DialogResult.Yes  '次へ
                    ' Yes pushes the next page. When the top form is FFileImportSelectRecord, it
                    ' sets status OK instead and pushes nothing.
                    nextFormControl()

                ' Back pops two forms, the one just shown and the page before it, then
                ' nextFormControl rebuilds that earlier page as a new instance from whatever is
                ' now on top. CSV example: [FileSelecter, Delimiter, Item] loses Item and
                ' Delimiter, leaving [FileSelecter], and a fresh FCsvTextDelimiterSetting is
                ' pushed. If the stack empties, as with [Delimiter, Item], the helper's
                ' empty-stack branch pushes the first page again.
                Case DialogResult.No 'もどる
                    '-------------------------------------------------
                    'Close form control
                    '-------------------------------------------------
                    CType(.Forms(.Forms.Count - 1), Form).Dispose()
                    .Forms(.Forms.Count - 1) = Nothing
                    .Forms.RemoveAt(.Forms.Count - 1)
                    CType(.Forms(.Forms.Count - 1), Form).Dispose()
                    .Forms(.Forms.Count - 1) = Nothing
                    .Forms.RemoveAt(.Forms.Count - 1)

                    '-------------------------------------------------
                    'Child Show FormControl
                    nextFormControl()
            End Select
        End With
    End Sub

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   画面コントロール
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Sub nextFormControl()

        '-------------------------------------------------
        '★MouseCursor 砂時計
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '-------------------------------------------------
        With myFileImportData
            '-------------------------------------------------
            Select Case .SettingData.FileData.FileClass
                ' The helper is chosen by file class. A class outside these four would push no
                ' form, but chkFile rejects every other class with ERROR_FILE_FORMAT before this
                ' is first called.
                Case Constant.Fixed.EFileClass.BIN '-- ＊BIN形式の場合の処理

                    '-------------------------------------------------
                    'display form BIN
                    nextFormControlBin()

                Case Constant.Fixed.EFileClass.TEXT, Constant.Fixed.EFileClass.CSV
                    nextFormControlCsvText()
                Case Constant.Fixed.EFileClass.LDIF
                    nextFormControlLdif()
                Case Constant.Fixed.EFileClass.STRUCTURED_TEXT
                    nextFormControlStructuredText()
            End Select
        End With
    End Sub

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Bin表示
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Sub nextFormControlBin()
        ' Pushes the next BIN page based on the Name of the top form: the file selecter is
        ' followed by the record-selection form, and after that form status becomes OK. On an
        ' empty stack it pushes the first page and records the page count: 2 with the file
        ' selecter, 1 without.
        With myFileImportData.Forms
            If .Count > 0 Then
                ' A top form whose Name matches no case leaves both stack and status unchanged, so
                ' the same form is shown again.
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 1
                    .Add(New FFileImportSelectRecord(myFileImportData))
                End If
            End If
        End With
    End Sub

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   画面表示(CSVファイル・TEXTファイル)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Sub nextFormControlCsvText()
        ' CSV and TEXT share one sequence: file selecter, FCsvTextDelimiterSetting,
        ' FCsvTextItemSetting, FFileImportSelectRecord, then status OK. FormMaxPage is 4 when the
        ' selecter is included and 3 when the wizard starts at the delimiter page.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FCsvTextDelimiterSetting(myFileImportData))
                    Case "FCsvTextDelimiterSetting"
                        .Add(New FCsvTextItemSetting(myFileImportData))
                    Case "FCsvTextItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 4
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FCsvTextDelimiterSetting(myFileImportData))
                End If
            End If
        End With
    End Sub

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   画面表示(LDIFファイル)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Sub nextFormControlLdif()
        ' LDIF sequence: file selecter, FLdifItemSetting, FFileImportSelectRecord, then OK, with 3
        ' or 2 pages. setLdfDefault runs right after FLdifItemSetting is pushed, so its defaults
        ' are written after that form is constructed but before it is shown.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Ldf.FLdifItemSetting(myFileImportData))
                        setLdfDefault()
                    Case "FLdifItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New GUI.Ldf.FLdifItemSetting(myFileImportData))
                    setLdfDefault()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Structured-text counterpart of the LDIF sequence, using FStructuredTextItemSetting and
    ''' setStructuredTextDefault. The defaults are written after the form is constructed and before
    ''' it is shown; page count is 3 with the selecter, 2 without.
    ''' </summary>
    Private Sub nextFormControlStructuredText()
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case CType(.Item(.Count - 1), Form).Name
                    Case "FFileImportFileSelecter"
                        .Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData))
                        setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                If isShowFileSelecter() Then
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New GUI.Structured.FStructuredTextItemSetting(myFileImportData))
                    setStructuredTextDefault()
                End If
            End If
        End With
    End Sub
#End Region

#Region " Judgment Logic "

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' ファイル表示リミットチェック
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Function isShowFileSelecter() As Boolean
        ' The file selecter is shown whenever the limit is LIST_SELECT, whatever the file class;
        ' otherwise only for ABBR imports of a non-BIN file. Examples: TRACK with LIMIT_YES gives
        ' False, ABBR CSV with LIMIT_NO gives True, and ABBR BIN with LIMIT_NO gives False.
        With myFileImportData
            If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                Return True
            End If

            If .Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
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

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   画面表示(LDIFファイル)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Sub setLdfDefault()
        ' Fills the LDIF attribute mappings for the import item, but returns at once when Edit is
        ' True. ABBR, TRACK and USER each fill their own CmbItem set. SUMMARY matches no case and
        ' receives only the code-page defaults.
        With myFileImportData.SettingData.LdfSetting
            If .Edit = True Then Exit Sub
            '-------------------------------------------------
            Select Case myFileImportData.Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    .CmbItem01 = "cn"
                    ' FAX mode maps CmbItem03 to the fax-number attribute; EMAIL and IFAX both map
                    ' it to "mail".
                    If (myFileImportData.SettingData.AbbrSendModeSelected = EAbbrSendMode.FAX) Then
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
            ' The code-page defaults come from System.Text.Encoding.Default, so they follow the
            ' machine's active code page. They are set for every import item unless Edit is True.
            .CodePageDefault = True
            .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage
            .CodePageDefaultName = System.Text.Encoding.Default.EncodingName
        End With
    End Sub

    Private Sub setStructuredTextDefault()
        ' Same Edit guard as setLdfDefault. No code-page defaults are set here, and SUMMARY
        ' changes nothing.
        With myFileImportData.SettingData.StructuredTextSetting
            If .Edit = True Then Exit Sub
            Select Case myFileImportData.Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    .CmbItem011 = "FirstName"
                    .CmbItem012 = "LastName"
                    ' FAX mode maps CmbItem03 to OfficeFAXPhoneNumber; EMAIL and IFAX both map it
                    ' to InternetAddress.
                    If (myFileImportData.SettingData.AbbrSendModeSelected = EAbbrSendMode.FAX) Then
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
        End With
    End Sub

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' ファイルのチェック
    ''' </summary>
    ''' <returns>True:正常、False:エラー</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Private Function chkFile() As Boolean

        ' Returns False after storing a status on the shared result when the file offers nothing
        ' to import. BIN files are checked only for TRACK and USER imports, by looking for at
        ' least one usable entry in the device's authentication data. TEXT and CSV always pass.
        ' LDIF and structured text fail only for a TRACK import asking for the password type, and
        ' any other class, including NONE, is a format error.
        Try
            With myFileImportData
                Select Case .SettingData.FileData.FileClass
                    Case Constant.Fixed.EFileClass.BIN
                        Select Case .Request.ImportItem
                            Case Constant.Fixed.EImportItem.TRACK
                                Dim clsAuth As CAuthentication
                                clsAuth = .SettingData.FileData.Device.DeviceDataB02.Authentication
                                '-------------------------------------------------
                                '認証方式チェック
                                Select Case clsAuth.AuthSetting.TrackMode.AuthType()
                                    Case "Name&Pass" '部門管理番号 ＋ パスワード
                                        If myFileImportData.Request.TrackRequestItems.TrackTypePassword = True Then
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If

                                    Case "Pass" '部門管理番号
                                        If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False
                                        End If
                                End Select


                                '-------------------------------------------------
                                'コレクションがNothingの場合はエラーリターン
                                If clsAuth.TrackCollection Is Nothing = True Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If

                                '-------------------------------------------------
                                'コレクションのデータチェック

                                Dim bolNodata As Boolean = False
                                ' The loop stops at the first qualifying entry. bolNodata is set
                                ' True when one is found, so False after the loop means no entry
                                ' qualified.
                                For iDataIdx As Integer = 0 To clsAuth.TrackCollection.Count - 1
                                    '-------------------------------------------------
                                    '編集フラグチェック
                                    Select Case clsAuth.TrackCollection(iDataIdx).EditFlag
                                        ' Only Registered, Appended and Modified entries count; entries
                                        ' with any other edit flag are ignored even if filled.
                                        Case CEnumDefine.EEditFlag.Registered, _
                                             CEnumDefine.EEditFlag.Appended, _
                                             CEnumDefine.EEditFlag.Modified
                                            '-------------------------------------------------
                                            '部門管理パススルーの場合、取込ファイル種別で判断
                                            If clsAuth.AuthSetting.TrackMode.AuthType = "Pass" Then
                                                '-------------------------------------------------
                                                '部門管理番号とNothing,"0"チェック
                                                If (clsAuth.TrackCollection(iDataIdx).Password <> "" And clsAuth.TrackCollection(iDataIdx).TrackInfo <> "0") Then
                                                    ' In "Pass" mode an entry counts only when Password
                                                    ' is non-empty and TrackInfo is not "0". For
                                                    ' example, Password "abc" with TrackInfo "0" is
                                                    ' skipped, but with TrackInfo "7" it counts. Other
                                                    ' modes need only a non-empty Name.
                                                    bolNodata = True
                                                    Exit For
                                                End If
                                            Else
                                                '-------------------------------------------------
                                                '名称チェック
                                                If clsAuth.TrackCollection(iDataIdx).Name <> "" Then
                                                    bolNodata = True
                                                    Exit For
                                                End If
                                            End If

                                        Case Else
                                    End Select
                                Next

                                '-------------------------------------------------
                                'データがない場合はエラーリターン
                                If bolNodata = False Then
                                    myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False
                                End If
                                clsAuth = Nothing

                            Case Constant.Fixed.EImportItem.USER

                                '-------------------------------------------------
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication()
                                    '-------------------------------------------------
                                    '認証方式チェック
                                    If .AuthSetting.UserMode.AuthType = "None" Then
                                        ' A user auth type of "None" rejects the file before the
                                        ' user collection is examined.
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    '-------------------------------------------------
                                    'コレクションがNothingの場合はエラーリターン
                                    If .UserCollection Is Nothing = True Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                    '-------------------------------------------------
                                    'コレクションのデータチェック
                                    Dim bolNodata As Boolean = False
                                    For iDataIdx As Integer = 0 To .UserCollection.Count - 1
                                        '-------------------------------------------------
                                        '編集フラグチェック
                                        Select Case .UserCollection(iDataIdx).EditFlag
                                            Case CEnumDefine.EEditFlag.Registered, _
                                                 CEnumDefine.EEditFlag.Appended, _
                                                 CEnumDefine.EEditFlag.Modified
                                                '-------------------------------------------------
                                                '名称チェック
                                                If .UserCollection(iDataIdx).Name <> "" Then
                                                    ' A user entry counts when its edit flag is Registered,
                                                    ' Appended or Modified and its name is non-empty. A
                                                    ' Nothing name compares equal to "".
                                                    bolNodata = True
                                                    Exit For
                                                End If

                                            Case Else
                                        End Select
                                    Next
                                    '-------------------------------------------------
                                    'データがない場合はエラーリターン
                                    If bolNodata = False Then
                                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With
                        End Select

                    Case Constant.Fixed.EFileClass.TEXT, _
                        Constant.Fixed.EFileClass.CSV

                    Case Constant.Fixed.EFileClass.LDIF, _
                        Constant.Fixed.EFileClass.STRUCTURED_TEXT
                        ' For LDIF and structured text, a TRACK import with TrackTypePassword True
                        ' is reported as a format error, not as missing data.
                        If (.Request.ImportItem = Constant.Fixed.EImportItem.TRACK) And (.Request.TrackRequestItems.TrackTypePassword = True) Then
                            myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                            Return False
                        End If

                    Case Else
                        ' Reached for NONE and any class not listed above.
                        myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                        Return False
                End Select
            End With

            ' Also reached for BIN files imported as ABBR or SUMMARY, which get no content check.
            Return True

        Catch ex As Exception
            'エラーのときはフォーマットエラーにする
            myFileImportData.Result.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT
            ' Any exception during the checks is mapped to ERROR_FILE_FORMAT. One example is a
            ' NullReferenceException from a device or authentication object that is Nothing.
            Return False
        End Try
    End Function
#End Region

End Class
