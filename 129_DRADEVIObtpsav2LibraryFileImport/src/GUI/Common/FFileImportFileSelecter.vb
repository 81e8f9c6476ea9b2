' Shows the wizard page where the user confirms the chosen import file, picks whether rows are
' taken from the start row or from the selected rows, and, for ABBR imports, picks the send modes.
' The constructor stores the shared CFileImportData, and myInit copies its request and saved
' settings into the controls. Next writes the choices back into SettingData, keeps the window
' position and closes with DialogResult.Yes. For TEXT and CSV files the send modes are a checked
' list whose ticks write straight into SettingData and re-evaluate the Next button. Other file
' classes use radio buttons, which are read only when Next is clicked.
Option Strict On
Imports System.ComponentModel

Namespace GUI.Common
Friend Class FFileImportFileSelecter
    Inherits DRADEVIO.bt.psa.v2.Library.FileImportLibV23.GUI.Base.FDialog

#Region " フィールド "

    ''' <summary>
    ''' Shared wizard state passed in by the caller. It is read for the request and the saved
    ''' choices, and written back when Next is clicked.
    ''' </summary>
    Dim myFileImportData As Data.CFileImportData
    Dim myStatus As Constant.Fixed.EStatus
    Dim myExceptionMessage As String
    ''' <summary>
    ''' Display names of the offered send modes, in the order they were added. Index i matches item
    ''' i of clbSendMode, which GetSendModeList_Status relies on. It stays Nothing until
    ''' AddSendModeList first runs.
    ''' </summary>
    Dim SendModeList() As String
    ''' <summary>
    ''' Maps each send mode display name to its saved checked state, and is used only to set the
    ''' initial ticks. Hashtable.Add throws on a repeated key, so these resource strings must all
    ''' differ.
    ''' </summary>
    Dim htSendMode As New Hashtable
    ''' <summary>
    ''' Resource display names serve both as list text and as the values matched in
    ''' GetSendModeList_Status. Field initializers set them after MyBase.New and before myInit runs.
    ''' </summary>
    Dim stEmail As String = myGetResource(11)
    Dim stFax As String = myGetResource(12)
    Dim stIFax As String = myGetResource(13)
    Dim stSmb As String = myGetResource(14)
    Dim stFtp As String = myGetResource(15)
    Dim stIPAddrFax As String = myGetResource(16)
    Dim stSipFax As String = myGetResource(17)
    Dim stWebDAV As String = myGetResource(18)
    Dim stIPFaxT38 As String = myGetResource(19)


#End Region

#Region "コンストラクタ"

    Public Sub New(ByVal objFileImportData As DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.CFileImportData)
        MyBase.New()
        '
        ' Windows フォーム デザイナ サポートに必要な呼び出しです。
        '
        InitializeComponent()

        '
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '
        myFileImportData = objFileImportData

        myInit()

    End Sub

#End Region

    Private Sub myInit()

        Cursor.Current = Cursors.WaitCursor

        'フォームのリソース設定
        myFormResourceSetting(Me.ToolTip1)
        ' The title shows this page's number out of the maximum. For example, with 2 pages already
        ' in Forms and FormMaxPage 5, the argument becomes "3/5".
        Me.Text = String.Format(myGetResource(1), (myFileImportData.Forms.Count + 1) & "/" & myFileImportData.AppSetting.FormMaxPage)

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '送信先選択部分を非表示
        Me.grpSendMode.Visible = False

        '行取込み部分設定

        With myFileImportData.Request
            ' The row panel is shown only for LIST_SELECT. When the selected row count is below 1,
            ' the selected-rows option is disabled and the start-row option is forced on.
            If .ImportLimitSetting.Limit = Constant.Fixed.ELimit.LIST_SELECT Then
                Me.lblFromStartRowCount_No.Text = .ImportLimitSetting.ListStartRowCount.ToString
                Me.lblFromSelectRowCount_No.Text = .ImportLimitSetting.ListSelectRowCount.ToString
                If .ImportLimitSetting.ListSelectRowCount < 1 Then
                    Me.rdoFromSelectRowCount_Acs.Enabled = False
                    Me.lblFromSelectRowCount.Enabled = False
                    Me.lblFromSelectRowCount_No.Enabled = False
                    Me.rdoFromStartRowCount_Acs.Checked = True
                End If
            Else
                Me.pnlImportRow.Visible = False
            End If

            With .AbbrRequestItems.SendModeOptions
                '送信先選択部分を表示

                'テキスト、CSV形式の場合、チェックリスト
                Select Case myFileImportData.SettingData.FileData.FileClass
                    ' TEXT and CSV use the checked list, which can hold more modes, so the radio
                    ' buttons are hidden.
                    Case Constant.Fixed.EFileClass.TEXT, Constant.Fixed.EFileClass.CSV
                        InitializeSendModeList()
                        Me.rdoEmail_Acs.Visible = False
                        Me.rdoFax_Acs.Visible = False
                        Me.rdoIFax_Acs.Visible = False

                    Case Else
                        '通常のラジオボタン
                        '送信先選択部分を非表示
                        '送信先区分用チエックリスト
                        Me.clbSendMode.Visible = False

                        ' Each radio button is shown only if its mode is allowed by the request.
                        Me.rdoEmail_Acs.Visible = .Email
                        Me.rdoFax_Acs.Visible = .Fax
                        Me.rdoIFax_Acs.Visible = .IFax
                End Select
            End With
        End With
        With myFileImportData.SettingData
            ' Saved choices are restored only once a file name is set; an empty name leaves the
            ' defaults chosen above.
            If .FileData.Name <> "" Then
                If .ImportStartRow Then
                    Me.rdoFromStartRowCount_Acs.Checked = True
                Else
                    ' The selected-rows option may have been disabled above, so this falls back to
                    ' the start row rather than checking a disabled radio button.
                    If Not rdoFromSelectRowCount_Acs.Enabled Then
                        Me.rdoFromStartRowCount_Acs.Checked = True
                    Else
                        Me.rdoFromSelectRowCount_Acs.Checked = True
                    End If
                End If

                '最初の履歴情報を作成
                fileNameSetting()

                ' fileNameSetting has just enabled Next. For TEXT and CSV, nextButtonSetting must
                ' run after it so that Next is disabled again when no send mode is ticked.
                If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                    Select Case .FileData.FileClass
                        Case Constant.Fixed.EFileClass.LDIF, Constant.Fixed.EFileClass.STRUCTURED_TEXT
                            Select Case .AbbrSendModeSelected
                                ' Restores the saved radio choice; any other value leaves all
                                ' three radio buttons unchecked.
                                Case Constant.FFixed.EAbbrSendMode.EMAIL : Me.rdoEmail_Acs.Checked = True
                                Case Constant.FFixed.EAbbrSendMode.FAX : Me.rdoFax_Acs.Checked = True
                                Case Constant.FFixed.EAbbrSendMode.IFAX : Me.rdoIFax_Acs.Checked = True
                            End Select
                        Case Constant.Fixed.EFileClass.TEXT
                            '送信先選択ボタンによる、次へボタン制御
                            nextButtonSetting()
                        Case Constant.Fixed.EFileClass.CSV
                            '送信先選択ボタンによる、次へボタン制御
                            nextButtonSetting()
                    End Select

                End If
            End If
        End With

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub fileNameSetting()
        With myFileImportData
            Me.lblFile_No.Text = .SettingData.FileData.Name

            ' The send mode group is shown only for ABBR imports of non-BIN files. Next is enabled
            ' here in every case, even before any send mode is chosen.
            If .SettingData.FileData.FileClass = Constant.Fixed.EFileClass.BIN Then
                Me.grpSendMode.Visible = False
            ElseIf .Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                Me.grpSendMode.Visible = True
            Else
                Me.grpSendMode.Visible = False
            End If
            Me.btnNext_Acs.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Stores the row choice, a default delimiter flag for TEXT (tab) or CSV (comma), and, for LDIF
    ''' or structured text, the radio send mode, then returns Yes to the caller.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        '次に
        Cursor.Current = Cursors.WaitCursor
        With myFileImportData.SettingData
            '行取込み位置区分
            .ImportStartRow = Me.rdoFromStartRowCount_Acs.Checked
            'ファイルが格納している区切り文字
            Select Case .FileData.FileClass
                Case Constant.Fixed.EFileClass.TEXT
                    ' This only sets the matching flag to True; any other delimiter flags already
                    ' in CsvTextDelimiterSetting keep their values.
                    .CsvTextDelimiterSetting.ChkTab = True
                Case Constant.Fixed.EFileClass.CSV
                    .CsvTextDelimiterSetting.ChkComma = True
            End Select

            If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                '2004/06/28
                'アドレス登録（ファイル形式 LDIF, 構造化TXT時）
                'ラジオボタンから送信先区分を削除（ラベルはそのまま）。
                'ラジオボタン選択情報・項目設定パターン格納エリアを包含クラスATTACH_FILE_Dataから
                'CSettingDataへ移動
                Select Case .FileData.FileClass
                    Case Constant.Fixed.EFileClass.LDIF, Constant.Fixed.EFileClass.STRUCTURED_TEXT
                        ' When neither Email nor Fax is checked, IFAX is stored, including when no
                        ' radio button is checked at all.
                        If Me.rdoEmail_Acs.Checked Then
                            .AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.EMAIL
                        ElseIf Me.rdoFax_Acs.Checked Then
                            .AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX
                        Else
                            .AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.IFAX
                        End If
                End Select
            End If
        End With
        myFileImportData.AppSetting.Point = Me.Location
        ' Setting DialogResult closes the modal form, and Yes lets the Closing handler skip its
        ' confirmation.
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'キャンセル
        'フォームを閉じるイベントにジャンプ
        '20040203修正： いったん閉じるイベントを閉じるボタンと同じ動作とする。
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a close without Yes or No asks for confirmation, which covers the Cancel button and the
    ''' title bar close. Answering Yes closes with DialogResult.Cancel; any other answer cancels the
    ''' close and brings the dialog back to the front.
    ''' </summary>
    Private Sub FFileImportFileSelecter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Not Me.DialogResult = DialogResult.Yes And Not Me.DialogResult = DialogResult.No Then
            'ダイアログ結果がYes/No以外の場合、保存するか否かの問い合わせを行う。
            If Utility.MessageUtl.Question(Me, myGetResource(5)) = DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills the checked list with each mode's saved tick. Email, Fax and IFax are added for any
    ''' file class, and the other modes only for TEXT and CSV, in a fixed order that sets the list
    ''' indexes.
    ''' </summary>
    Private Sub InitializeSendModeList()
        With myFileImportData.Request.AbbrRequestItems.SendModeOptions

            If .Email Then
                AddSendModeList(stEmail)
                htSendMode.Add(stEmail, myFileImportData.SettingData.AbbrSendMode_Email)
            End If
            If .Fax Then
                AddSendModeList(stFax)
                htSendMode.Add(stFax, myFileImportData.SettingData.AbbrSendMode_Fax)
            End If
            If .IFax Then
                AddSendModeList(stIFax)
                htSendMode.Add(stIFax, myFileImportData.SettingData.AbbrSendMode_IFax)
            End If
            Select Case myFileImportData.SettingData.FileData.FileClass
                Case Constant.Fixed.EFileClass.TEXT, Constant.Fixed.EFileClass.CSV
                    If .Smb Then
                        AddSendModeList(stSmb)
                        htSendMode.Add(stSmb, myFileImportData.SettingData.AbbrSendMode_Smb)
                    End If
                    If .Ftp Then
                        AddSendModeList(stFtp)
                        htSendMode.Add(stFtp, myFileImportData.SettingData.AbbrSendMode_Ftp)
                    End If
                    If .WebDav Then
                        AddSendModeList(stWebDAV)
                        htSendMode.Add(stWebDAV, myFileImportData.SettingData.AbbrSendMode_WebDAV)
                    End If
                    If .IPAddressFax Then
                        AddSendModeList(stIPAddrFax)
                        htSendMode.Add(stIPAddrFax, myFileImportData.SettingData.AbbrSendMode_IPAddrFax)
                    End If
                    If .SipFax Then
                        AddSendModeList(stSipFax)
                        htSendMode.Add(stSipFax, myFileImportData.SettingData.AbbrSendMode_SipFax)
                    End If
                    If .IPFaxT38 Then
                        AddSendModeList(stIPFaxT38)
                        htSendMode.Add(stIPFaxT38, myFileImportData.SettingData.AbbrSendMode_IPFaxT38)
                    End If
            End Select
        End With

        ' SendModeList is Nothing when no mode is allowed, so the loop is skipped and the list
        ' stays empty.
        If Not SendModeList Is Nothing Then
            For i As Integer = 0 To UBound(SendModeList)
                Me.clbSendMode.Items.Add(SendModeList(i), CBool(htSendMode(SendModeList(i))))
            Next
        End If

        ' The handler is attached only after the items are filled, so filling the list cannot
        ' reach clbSendMode_ItemCheck and rewrite settings.
        AddHandler clbSendMode.ItemCheck, AddressOf clbSendMode_ItemCheck

    End Sub

    ''' <summary>
    ''' ItemCheck fires before the box changes, so the new state comes from e.NewValue rather than
    ''' from the item's current check state.
    ''' </summary>
    Private Sub clbSendMode_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Select Case e.NewValue
            Case CheckState.Checked
                GetSendModeList_Status(True)
            Case Else
                GetSendModeList_Status(False)
        End Select

    End Sub

    Private Sub GetSendModeList_Status(ByVal bStatus As Boolean)
        With myFileImportData.SettingData
            ' The mode is found by the list's SelectedIndex in SendModeList, then matched by
            ' display name to its SettingData flag.
            Select Case SendModeList(clbSendMode.SelectedIndex)
                Case stEmail : .AbbrSendMode_Email = bStatus
                Case stFax : .AbbrSendMode_Fax = bStatus
                Case stIFax : .AbbrSendMode_IFax = bStatus
                Case stSmb : .AbbrSendMode_Smb = bStatus
                Case stFtp : .AbbrSendMode_Ftp = bStatus
                Case stIPAddrFax : .AbbrSendMode_IPAddrFax = bStatus
                Case stSipFax : .AbbrSendMode_SipFax = bStatus
                Case stWebDAV : .AbbrSendMode_WebDAV = bStatus
                Case stIPFaxT38 : .AbbrSendMode_IPFaxT38 = bStatus
            End Select
        End With

        ' The flag is already stored at this point, so Next reflects the change at once.
        nextButtonSetting()

    End Sub

    ''' <summary>
    ''' Grows SendModeList by one slot. Nothing becomes a single slot at index 0; with three entries
    ''' UBound is 2, so the array is resized up to index 3 and the new name goes there.
    ''' </summary>
    Private Sub AddSendModeList(ByVal strSendMode As String)

        If SendModeList Is Nothing Then
            ReDim SendModeList(0)
            SendModeList(0) = strSendMode
        Else
            Dim j As Integer = UBound(SendModeList) + 1
            ReDim Preserve SendModeList(j)
            SendModeList(j) = strSendMode
        End If

    End Sub

    Private Sub nextButtonSetting()
        With myFileImportData.SettingData
            ' Next is enabled while at least one send mode flag is True. For example, unticking
            ' the last ticked mode disables it.
            btnNext_Acs.Enabled = .AbbrSendMode_Email Or _
            .AbbrSendMode_Fax Or .AbbrSendMode_IFax Or _
            .AbbrSendMode_Smb Or .AbbrSendMode_Ftp Or _
            .AbbrSendMode_IPAddrFax Or .AbbrSendMode_SipFax Or _
            .AbbrSendMode_WebDAV Or .AbbrSendMode_IPFaxT38
        End With
    End Sub


End Class
End Namespace
