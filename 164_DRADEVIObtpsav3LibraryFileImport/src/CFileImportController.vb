' Runs a file-import wizard. Execute copies the request into a new shared data object and checks
' that the file holds something importable for the requested item. It then shows modal forms one
' at a time until the shared result status leaves NONE. The page sequence depends on the file
' class (binary, text/CSV, LDIF or structured text). Each step reads the Name of the last form in
' the shared Forms list to decide which form to append next, and Back removes the last two forms
' so the previous page is rebuilt. Every form is built with the same CFileImportData, so settings,
' result and the form list are state shared by the controller and the forms.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Common
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.CsvText
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Ldf
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Structured
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility


''' <summary>
''' FileImportNew コントローラクラス
'''     1.フォーム制御
'''     2.ファイルチェック
''' </summary>
Public Class CFileImportController

#Region " □ Variables ““ "

    '★リクエスト
    Private myRequest As CRequest = New CRequest

    '★結果
    Private myResult As CResult = New CResult

    'データクラス
    Private myFileImportData As CFileImportData = New CFileImportData

#End Region

    '===================================================================
    ' PUBLIC method
    '===================================================================

#Region " □ Method ““ "

    ''' <summary>
    ''' リクエストプロパティです。
    ''' </summary>
    ''' <value>リクエスト</value>
    ''' <returns>リクエスト</returns>
    ''' <remarks></remarks>
    Public Property Request() As CRequest
        Get
            ' Execute overwrites this with a copy of its argument, so a value set here before
            ' Execute is replaced. After Execute it returns the copy the controller read the file
            ' details from.
            Return myRequest
        End Get
        Set(ByVal value As CRequest)
            ' Setting this does not change the shared import data's own Request, which Execute
            ' fills from its argument separately.
            myRequest = value
        End Set
    End Property

    ''' <summary>
    ''' Execute処理です。
    ''' </summary>
    ''' <param name="objRequest">リクエスト</param>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Public Function Execute(ByVal objRequest As CRequest) As CResult
        ' Any exception escaping the steps below ends in the Catch, which reports status NONE,
        ' file class NONE and no data object.
        Try
            'カーソル変更
            Cursor.Current = Cursors.WaitCursor

            ' A new shared data object is made on each call, so forms, settings and status from an
            ' earlier Execute do not carry over. Every form created later receives this instance.
            myFileImportData = New CFileImportData
            With myFileImportData
                'ライブラリリクエスト
                myRequest = objRequest.Copy
                ' The controller reads file details from myRequest, while chkFile,
                ' isShowFileSelecter and the forms read the request stored here. Both are filled
                ' from the same argument.
                .Request = objRequest.Copy

                'ファイル情報
                With .SettingData.FileData
                    .Name = myRequest.ImportData.FileName   'ファイル名
                    .Data = myRequest.ImportData.FileData 'ファイルデータ
                    .LineData = myRequest.ImportData.FileLineData   'ファイル行
                    If Not myRequest.ImportData.Device Is Nothing Then  'デバイスデータ
                        .Device = myRequest.ImportData.Device.Copy
                    End If

                    ' FileClass is read from the file data after the fields above are filled, and
                    ' the delimiter default follows it: a text file starts with tab checked, a CSV
                    ' file with comma checked, and other classes get no delimiter default.
                    Select Case .FileClass
                        Case EFileClass.TEXT
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkTab = True
                        Case EFileClass.CSV
                            myFileImportData.SettingData.CsvTextDelimiterSetting.ChkComma = True
                    End Select
                End With

                'ファイルチェック
                If chkFile() Then
                    ' Reached only when chkFile accepted the file. The first page is then
                    ' appended, and dialogs are shown until the shared status becomes CANCEL
                    ' (Cancel pressed) or OK (Next pressed on the record-selection page).
                    MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle

                    '最初の画面表示
                    nextFormControl()

                    'リザルトで判定、なければフォーム制御
                    '(最大の問題はFFileImportSettingが出るか否か)
                    Do
                        'ダイアログ表示
                        showdialogFormControl()

                    Loop Until .Result.Status <> EStatus.NONE

                    'ファイルチェックリザルトセット
                    myResult = .Result.Copy
                    ' The loop has ended here. Pages removed by Back were already disposed, so
                    ' this disposes the pages still in the list, including the one just closed.
                    For Each frmShown As Form In .Forms
                        frmShown.Dispose()
                    Next

                    'リザルト
                    If .Result.Status = EStatus.OK Then
                        'ファイルクラスセット
                        myResult.FileClass = .SettingData.FileData.FileClass

                        'リミットリスト選択処理(1件毎)時のオプションセット
                        If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                            ' Only for LIST_SELECT imports: the setting's ImportStartRow flag
                            ' picks START_ROW or SELECT_ROW. For other limits LimitListSelect
                            ' stays as copied from the shared result.
                            If .SettingData.ImportStartRow Then
                                myResult.LimitListSelect = ELimitListSelect.START_ROW   '開始行 
                            Else
                                myResult.LimitListSelect = ELimitListSelect.SELECT_ROW  '選択行
                            End If
                        End If
                    Else
                        ' Any status other than OK, such as CANCEL, clears the data object in the
                        ' returned result.
                        myResult.DataObjectV30 = Nothing
                    End If
                Else
                    'ファイルチェックエラー
                    myResult = .Result.Copy
                    ' The failing status set by chkFile, such as ERROR_FILE_TARGET_NOTHING or
                    ' ERROR_FILE_FORMAT, is returned before any form has been created.
                    Cursor.Current = Cursors.Default
                    Return myResult
                End If
            End With

            'カーソル戻し
            Cursor.Current = Cursors.Default

            'リザルト
            Return myResult

        Catch ex As Exception
            ' These three fields are overwritten in whatever myResult holds at that point, so the
            ' caller sees NONE for status and file class and no data object.
            myResult.Status = EStatus.NONE
            myResult.FileClass = EFileClass.NONE
            myResult.DataObjectV30 = Nothing

            'カーソル戻し
            Cursor.Current = Cursors.Default

            'リザルト
            Return myResult
        End Try
    End Function

    ''' <summary>
    ''' リザルトプロパティです。
    ''' </summary>
    ''' <value>リザルト</value>
    ''' <returns>リザルト</returns>
    ''' <remarks></remarks>
    Public Property Result() As CResult
        Set(ByVal value As CResult)
            ' Execute replaces this value on each call, so a result set here is only seen until
            ' the next Execute.
            myResult = value
        End Set
        Get
            Return myResult
        End Get
    End Property

#End Region

#Region " □ 制御処理 ““ "

    ''' <summary>
    ''' ダイアログ、フォーム遷移(制御)を行う処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showdialogFormControl()

        ' The form shown is the last one in the shared list. nextFormControl appended it, and Back
        ' removes pages so that an earlier one becomes last again.
        Dim frmView As Form = myFileImportData.Forms(myFileImportData.Forms.Count - 1)  '最後のフォーム

        With myFileImportData
            'フォーム位置移動
            If Not (.AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0) Then
                ' Applied only when AppSetting.Point is not (0,0), otherwise the form keeps its
                ' own start position. Both coordinates are tested, so a point like (0,120) still
                ' moves the form.
                frmView.StartPosition = FormStartPosition.Manual
                frmView.Location = .AppSetting.Point
            End If

            'ダイアログ表示
            Select Case frmView.ShowDialog
                ' Cancel sets CANCEL on both the shared result and the controller's result, and
                ' the shared one ends Execute's loop. Results other than Cancel, Yes and No change
                ' nothing, so the loop shows the same form again.
                Case DialogResult.Cancel 'キャンセル
                    .Result.Status = EStatus.CANCEL
                    myResult.Status = EStatus.CANCEL

                ' Next: nextFormControl appends the following page, or sets OK when this was the
                ' record-selection page, which ends the loop.
                Case DialogResult.Yes 'Nextへ
                    nextFormControl()

                ' Back: the current page and the page before it are disposed and removed, then
                ' nextFormControl rebuilds the page before from the one now last. Example: with
                ' [FileSelecter, Delimiter, Item], Back on Item leaves [FileSelecter] and a new
                ' Delimiter page is appended.
                Case DialogResult.No 'Backだった場合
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
    ''' 次に飛ぶフォーム制御を行う処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControl()

        'カーソル変更
        Cursor.Current = Cursors.WaitCursor

        ' Only these four class groups reach here, because chkFile rejects every other file class
        ' with ERROR_FILE_FORMAT before the first form is created. Execute resets the wait cursor
        ' set above once the wizard ends.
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

#Region " □ 制御処理 [バイナリー] ““ "

    ''' <summary>
    ''' バイナリーデータ用ファイルフォーム遷移(制御)を行う処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlBin()
        ' Binary flow: an optional file selector, then record selection. Next on record selection
        ' ends the wizard with OK.
        With myFileImportData.Forms

            If .Count > 0 Then
                ' The next page is chosen by the Name of the last form, so each form's Name must
                ' match these strings exactly. A name matching no case adds nothing and sets no
                ' status.
                Select Case (DirectCast(.Item(.Count - 1), Form)).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FFileImportSelectRecord(myFileImportData)) 'レコード選択
                    Case "FFileImportSelectRecord"
                        'ファイルチェック終了
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                'ファイル選択、フォーム追加
                If isShowFileSelecter() Then
                    'レコード選択時ファイル選択有り
                    myFileImportData.AppSetting.FormMaxPage = 2
                    ' FormMaxPage is the page count of the chosen path, 2 with the selector and 1
                    ' without. It is set only when the first page is added.
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    'レコード選択時ファイル選択無し
                    myFileImportData.AppSetting.FormMaxPage = 1
                    .Add(New FFileImportSelectRecord(myFileImportData))
                End If
            End If
        End With
    End Sub

#End Region

#Region " □ 制御処理 [CSVテキスト] ““ "

    ''' <summary>
    ''' CSVデータ用ファイルフォーム遷移(制御)を行う処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlCsvText()
        ' Text and CSV files share this flow: file selector, delimiter setting, item setting,
        ' record selection. That is 4 pages, or 3 without the selector.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case (DirectCast(.Item(.Count - 1), Form)).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FCsvTextDelimiterSetting(myFileImportData))    '区切り記号フォーム
                    Case "FCsvTextDelimiterSetting"
                        .Add(New FCsvTextItemSetting(myFileImportData)) '項目毎設定フォーム
                    Case "FCsvTextItemSetting"
                        ' Both text flows end on the same record-selection form as the other file
                        ' classes, where Next sets OK.
                        .Add(New FFileImportSelectRecord(myFileImportData)) 'レコード選択フォーム
                    Case "FFileImportSelectRecord"
                        'ファイルチェック終了
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                'フォーム追加
                If isShowFileSelecter() Then
                    'レコード選択時ファイル選択有り
                    myFileImportData.AppSetting.FormMaxPage = 4
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    'レコード選択時ファイル選択無し
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FCsvTextDelimiterSetting(myFileImportData))
                End If
            End If
        End With
    End Sub

#End Region

#Region " □ 制御処理 [LDIF] ““ "

    ''' <summary>
    ''' ファイルフォーム遷移(制御)を行う処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlLdif()
        ' LDIF flow: file selector, item setting, record selection. That is 3 pages, or 2 without
        ' the selector.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case (DirectCast(.Item(.Count - 1), Form)).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FLdifItemSetting(myFileImportData)) '項目毎設定フォーム
                        ' Defaults are applied right after the item page is appended: when it
                        ' follows the selector, when it is the first page, and again each time
                        ' Back rebuilds it.
                        setLdfDefault()
                    Case "FLdifItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData)) 'レコード選択フォーム
                    Case "FFileImportSelectRecord"
                        'ファイルチェック終了
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                'フォーム追加
                If isShowFileSelecter() Then
                    'レコード選択時ファイル選択有り
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    'レコード選択時ファイル選択無し
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FLdifItemSetting(myFileImportData)) '項目毎設定フォーム
                    setLdfDefault()
                End If
            End If
        End With
    End Sub

#End Region

#Region " □ 制御処理 [ストラクチャードテキスト] ““ "

    ''' <summary>
    ''' ファイルフォーム遷移(制御)を行う処理です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlStructuredText()
        ' Structured-text flow mirrors the LDIF one, with its own item-setting form and defaults.
        ' It has 3 pages, or 2 without the selector.
        With myFileImportData.Forms
            If .Count > 0 Then
                Select Case (DirectCast(.Item(.Count - 1), Form)).Name
                    Case "FFileImportFileSelecter"
                        .Add(New FStructuredTextItemSetting(myFileImportData))
                        setStructuredTextDefault()
                    Case "FStructuredTextItemSetting"
                        .Add(New FFileImportSelectRecord(myFileImportData))
                    Case "FFileImportSelectRecord"
                        'ファイルチェック終了
                        myFileImportData.Result.Status = EStatus.OK
                End Select
            Else
                'フォーム追加
                If isShowFileSelecter() Then
                    'レコード選択時ファイル選択有り
                    myFileImportData.AppSetting.FormMaxPage = 3
                    .Add(New FFileImportFileSelecter(myFileImportData))
                Else
                    'レコード選択時ファイル選択無し
                    myFileImportData.AppSetting.FormMaxPage = 2
                    .Add(New FStructuredTextItemSetting(myFileImportData))
                    setStructuredTextDefault()
                End If
            End If
        End With
    End Sub

#End Region

#Region " □ 制御処理(共通) ““ "

    ''' <summary>
    ''' ファイルセレクター表示状況を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isShowFileSelecter() As Boolean
        ' Decides whether the file selector comes first. It is consulted only when a flow adds its
        ' first page, using the shared request and the file class.
        With myFileImportData
            'リミットリスト選択処理(1件毎)は必ず選択画面あり
            If .Request.ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                ' A LIST_SELECT limit always gets the selector, whatever the import item or file
                ' class.
                Return True
            ' Address-book imports show the selector for text, CSV, LDIF and structured text but
            ' not for binary. Every other import item without LIST_SELECT skips it.
            ElseIf .Request.ImportItem = EImportItem.ABBR Then
                'アドレス帳だけ
                'バイナリー
                If .SettingData.FileData.FileClass = EFileClass.BIN Then
                    Return False    'ファイル選択無し
                Else
                    Return True
                End If
            Else
                'アドレス帳以外
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' ファイルデータ、デフォルトセットLDIF
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setLdfDefault()
        ' When Edit is True nothing here changes, so values already marked edited survive the page
        ' being rebuilt on Back.
        With myFileImportData.SettingData.LdfSetting
            If .Edit = False Then
                ' The LDIF attribute placed in each combo depends on the import item. For
                ' address-book imports, item 03 takes the fax-number attribute or mail depending
                ' on the selected send mode. Combos not listed for an item keep their current
                ' values.
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR   'アドレス帳データ
                        .CmbItem01 = "cn"
                        If myFileImportData.SettingData.AbbrSendModeSelected = EAbbrSendMode.FAX Then   'ファクス
                            .CmbItem03 = "facsimiletelephoneNumber"
                        Else
                            .CmbItem03 = "mail"
                        End If
                    Case EImportItem.TRACK  '部門管理データ
                        .CmbItem01 = "Ou"
                        .CmbPassword = "Ou"
                    Case EImportItem.USER   'ユーザー認証データ
                        .CmbItem01 = "cn"
                        .CmbPassword = "cn"
                        .CmbItem03 = "mail"
                        .CmbItem04 = "Ou"
                End Select

                'デフォルトコードページセット
                .CodePageDefault = True
                ' The default code page comes from the system default encoding, so its code and
                ' name vary with the machine's settings. It is set for every import item, but only
                ' while Edit is False.
                .CodePageDefaultCode = System.Text.Encoding.Default.WindowsCodePage
                .CodePageDefaultName = System.Text.Encoding.Default.EncodingName
            End If
        End With
    End Sub

    ''' <summary>
    ''' ファイルデータ、デフォルトセットストラクチャー
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setStructuredTextDefault()
        ' Same Edit guard as the LDIF defaults. Structured text gets attribute names per import
        ' item but no code page default.
        With myFileImportData.SettingData.StructuredTextSetting
            If .Edit = False Then
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR   'アドレス帳データ
                        ' Address-book and user imports split the name over items 011 and 012,
                        ' while department data uses OU for both item 011 and the password.
                        .CmbItem011 = "FirstName"
                        .CmbItem012 = "LastName"
                        If myFileImportData.SettingData.AbbrSendModeSelected = EAbbrSendMode.FAX Then   'ファクス
                            .CmbItem03 = "OfficeFAXPhoneNumber"
                        Else
                            .CmbItem03 = "InternetAddress"
                        End If
                    Case EImportItem.TRACK  '部門管理データ
                        .CmbItem011 = "OU"
                        .CmbPassword = "OU"
                    Case EImportItem.USER   'ユーザー認証データ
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

#Region " □ ファイルチェック ““ "

    ''' <summary>
    ''' 項目チェック処理です。
    ''' </summary>
    ''' <returns>項目データが1件以上ある=True、なし=False</returns>
    ''' <remarks></remarks>
    Private Function chkFile() As Boolean
        ' Returns True when the file has something importable for the requested item. Each False
        ' sets the shared result status, which Execute copies and returns. Any exception during
        ' the checks also gives False with ERROR_FILE_FORMAT.
        Try
            With myFileImportData
                Select Case .SettingData.FileData.FileClass
                    ' Binary files are checked against the copied device data, in the section that
                    ' matches the import item. An import item other than ABBR, TRACK or USER
                    ' passes with no checks.
                    Case EFileClass.BIN 'バイナリ
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                With .SettingData.FileData.Device.DeviceDataB02.Address
                                    '★「宛先名」が未入力かチェック
                                    If .AbbrCollection Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    ' 有効なデータがあるかチェック
                                    Dim bolCheck As Boolean = False

                                    ' Scans for the first importable record. One such record is
                                    ' enough, and Exit For ends the scan there.
                                    For i As Integer = 0 To .AbbrCollection.Count - 1
                                        ' A record counts only if its send mode string is one of
                                        ' the seven listed, that mode is enabled in the request,
                                        ' and its mode-specific field is not empty. Example: a
                                        ' Modified record with SendMode "Fax" counts when the Fax
                                        ' option is on and PhoneNumber is filled, but is skipped
                                        ' when the Fax option is off.
                                        Select Case .AbbrCollection(i).EditFlag
                                            ' Only records flagged Appended, Modified or Registered count.
                                            ' Records with any other edit flag are skipped.
                                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                                Select Case .AbbrCollection(i).SendConfiguration.AddressInfo.SendMode
                                                    Case "Email"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then     'メール
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.EmailMode.ToInfo = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Fax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax Then       'ファクス
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Ifax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then          'iFAX
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.IfaxMode.ToInfo = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Smb"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb Then           'SMB
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.SmbMode.Host = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "Ftp"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp Then           'FTP
                                                            ' For FTP it is the user field, not the host, that
                                                            ' decides.
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.FtpServerMode.User = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "IPAddressFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax Then       'IPアドレスFAX
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.IPAddressFaxMode.Host = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Case "SipFax"
                                                        If myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax Then        'SIP-FAX
                                                            If Not .AbbrCollection(i).SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = "" Then
                                                                bolCheck = True
                                                                Exit For
                                                            End If
                                                        End If
                                                End Select
                                        End Select
                                    Next i

                                    ' No qualifying record, including an empty collection, reports
                                    ' ERROR_FILE_TARGET_NOTHING.
                                    If bolCheck = False Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With
                                '-----------------------------------------
                            Case EImportItem.TRACK
                                '-----------------------------------------
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication
                                    '★「部門管理」が未入力かチェック
                                    Select Case .AuthSetting.TrackMode.TrackType
                                        ' The device's track type must agree with the request's
                                        ' TrackTypePassword flag. None always fails, the
                                        ' account-password types fail when the flag is set, and
                                        ' Password fails when it is clear. Any other type string
                                        ' passes on to the record check.
                                        Case "None"
                                            myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                            Return False

                                        Case "AccountPassword", "OnWithUserAuthentication"
                                            If myFileImportData.Request.TrackRequestItems.TrackTypePassword Then  '部門パスワード
                                                myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                                Return False
                                            End If

                                        Case "Password"
                                            If Not myFileImportData.Request.TrackRequestItems.TrackTypePassword Then    'ユーザーパスワード
                                                myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                                Return False
                                            End If
                                    End Select

                                    If .TrackCollection Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    ' 有効なデータがあるかチェック
                                    Dim bolCheck As Boolean = False

                                    ' Only Appended, Modified or Registered records are
                                    ' considered. Password-type devices need both TrackPassword
                                    ' and TrackInfo filled on a record; other types need only
                                    ' TrackName.
                                    For i As Integer = 0 To .TrackCollection.Count - 1
                                        Select Case .TrackCollection(i).EditFlag
                                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                                If .AuthSetting.TrackMode.TrackType = "Password" Then  'ユーザーパスワード
                                                    If (Not .TrackCollection(i).TrackSetting.TrackPassword = "") And (Not .TrackCollection(i).TrackSetting.TrackInfo = "") Then
                                                        bolCheck = True
                                                        Exit For
                                                    End If
                                                Else
                                                    If Not .TrackCollection(i).TrackSetting.TrackName = "" Then
                                                        bolCheck = True
                                                        Exit For
                                                    End If
                                                End If
                                        End Select
                                    Next i

                                    If bolCheck = False Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With
                                '-----------------------------------------
                            Case EImportItem.USER
                                '-----------------------------------------
                                With .SettingData.FileData.Device.DeviceDataB02.Authentication
                                    '★「ユーザー認証」が未入力かチェック
                                    If .AuthSetting.AuthMode.AuthType = "None" Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    If .UserCollection Is Nothing Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If

                                    ' 有効なデータがあるかチェック
                                    Dim bolCheck As Boolean = False

                                    ' A user record counts when it is flagged Appended, Modified
                                    ' or Registered and its UserName is not empty.
                                    For i As Integer = 0 To .UserCollection.Count - 1
                                        Select Case .UserCollection(i).EditFlag
                                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                                If .UserCollection(i).AuthUserSetting.UserName <> "" Then
                                                    bolCheck = True
                                                    Exit For
                                                End If
                                        End Select
                                    Next i

                                    If bolCheck = False Then
                                        myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                        Return False
                                    End If
                                End With
                        End Select
                    ' Text and CSV contents are not inspected here. For address-book imports the
                    ' request must enable at least one of Email, Fax or IFax; other modes such as
                    ' Smb or Ftp do not count.
                    Case EFileClass.TEXT, EFileClass.CSV
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email And Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax And Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False    '送信モードが設定されていない
                                End If
                        End Select
                    ' LDIF and structured text apply the same send-mode rule. They also refuse a
                    ' department-management import that asks for department passwords, reporting
                    ' ERROR_FILE_FORMAT rather than ERROR_FILE_TARGET_NOTHING.
                    Case EFileClass.LDIF, EFileClass.STRUCTURED_TEXT
                        Select Case .Request.ImportItem
                            Case EImportItem.ABBR
                                If Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email And Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax And Not myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                    myFileImportData.Result.Status = EStatus.ERROR_FILE_TARGET_NOTHING
                                    Return False    '送信モードが設定されていない
                                End If
                        End Select
                        If .Request.ImportItem = EImportItem.TRACK And .Request.TrackRequestItems.TrackTypePassword Then
                            myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
                            Return False    '"部門パスワード"が設定されている
                        End If
                    ' Any other file class, such as NONE, is a format error, so nextFormControl
                    ' only ever sees a class it handles.
                    Case Else
                        myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
                        Return False    'ファイル形式エラー
                End Select
            End With
            Return True
        Catch ex As Exception
            myFileImportData.Result.Status = EStatus.ERROR_FILE_FORMAT
            Return False
        End Try
    End Function

#End Region

End Class
