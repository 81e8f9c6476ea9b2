' Dialog for editing one program key. It loads the key into the controls, shows the panel for the
' key's send mode, and on OK writes the screen back into the key and validates it. When double
' entry is enabled for a Fax or SIP-Fax key, it also asks for the number a second time. The caller
' passes parameter and device info to the constructor and must set EditProgramKey before showing
' the form. The caller must also set OriginalProgramKey before the scan or communication buttons
' are used, and read EditProgramKey back after OK, because those sub-dialogs replace the working
' key with a new copy. The MfpData alias and the IT5PH33PLUGIN branches pick the data object
' version and the extra device flags passed to the helpers.
#If IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.Setting.Address.ProgramKey
Public Class FSingleEdit

#Region "フィールド"
    ''' <summary>
    ''' Parameter object from the parent screen. It supplies the message box title, the help folder,
    ''' the send-mode and model names, and the second fax line check.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' Device data read for the fax line settings, security, the device clock and the double-entry
    ''' flag, and handed unchanged to each sub-dialog.
    ''' </summary>
    Private myDeviceInfo As MfpData.CDevice

    ''' <summary>
    ''' Working key shown and edited by this form. GUIToObject writes the screen into it in place,
    ''' and the scan and communication dialogs replace it with a fresh copy on OK, so callers must
    ''' reread the property rather than keep the object they assigned.
    ''' </summary>
    Private myEditProgramKey As MfpData.Device.Address.CProgramKey
    ''' <summary>
    ''' Only copies of this key reach the sub-dialogs, and InitData resets it to defaults together
    ''' with the working key.
    ''' </summary>
    Private myOriginalProgramKey As MfpData.Device.Address.CProgramKey

    Private mySendModeList() As String

    ''' <summary>
    ''' Built in myInit from the parent's message box title.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox

    ''' <summary>
    ''' Caption prefixes and on/off suffixes are read from resources once in myInit. The two caption
    ''' builders join them, for example the scan prefix followed by the off text.
    ''' </summary>
    Private myScanSetting As String
    Private myCommunicationSetting As String
    Private myOnMessage As String
    Private myOffMessage As String
    ''' <summary>
    ''' Send mode whose panel is visible. ObjectToGUI sets it from the key and ChengePanelSetting
    ''' sets it when the panel changes. GUIToObject_Header writes it back to the key on every save.
    ''' </summary>
    Private mySendMode As String

    ''' <summary>
    ''' Device date as text, filled during Load and passed to every Validator call. When the device
    ''' reports a year, dated jobs are checked against the device's clock rather than the PC's.
    ''' </summary>
    Private myDevDate As String
    Private myIsSSLOn As Boolean
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_ParameterInfo">親画面から参照する値</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

        ' Must follow InitializeComponent, because it configures the designer-created controls and
        ' would otherwise touch controls that do not exist yet.
        myInit(_ParameterInfo, _DeviceInfo)

    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Read by the Load handler through ObjectToGUI, so it must be assigned before the form is
    ''' shown. After OK it holds the validated result, which may be a different object from the one
    ''' assigned.
    ''' </summary>
    Public Property EditProgramKey() As MfpData.Device.Address.CProgramKey
        Get
            Return myEditProgramKey
        End Get
        Set(ByVal value As MfpData.Device.Address.CProgramKey)
            myEditProgramKey = value
        End Set
    End Property

    ''' <summary>
    ''' Needed before the scan or communication buttons are pressed, because their handlers call
    ''' Copy on it.
    ''' </summary>
    Public WriteOnly Property OriginalProgramKey() As MfpData.Device.Address.CProgramKey
        Set(ByVal value As MfpData.Device.Address.CProgramKey)
            myOriginalProgramKey = value
        End Set
    End Property

    Public WriteOnly Property IsSSLOn() As Boolean
        Set(ByVal value As Boolean)
            myIsSSLOn = value
        End Set
    End Property

#End Region

#Region "プロシージャ"


    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
        ' Stored first because SetFormStyle and InitControl read these fields.
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        ' Resources are fetched before any caption is built; ObjectToGUI_ScanSetting and
        ' ObjectToGUI_CommunicationSetting only join these fields.
        myScanSetting = Library.CResource.GetResource("ListColumn_ScanSetting", "", "")
        myCommunicationSetting = Library.CResource.GetResource("ListColumn_CommunicationSetting", "", "")
        myOnMessage = Library.CResource.GetResource("ListColumn_SettingOn", "", "")
        myOffMessage = Library.CResource.GetResource("ListColumn_SettingOff", "", "")

        'フォームの共通設定処理
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        'コントロールの初期化
        InitControl()
        ' Only prepares the controls; the key's values reach the screen later, in the Load
        ' handler.
        InitPanel()

    End Sub

    Private Sub InitControl()
        Dim intNecessary As Integer = 0
        Dim blnSameSetting As Boolean
        txtName.InitControl(Define.Validater.DefAddress_ProgramKey.Name, intNecessary, lblName_Acs, lblNecessary, ToolTip1)

        If myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
            blnSameSetting = False
        Else
            blnSameSetting = myParameterInfo.IsSupportFax2nd(myDeviceInfo, "")
        End If
        ctlFax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FaxMode, lblNecessary, ToolTip1, blnSameSetting)

        ctlSmb.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.SmbMode, lblNecessary, ToolTip1)
        ctlFtp.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode, lblNecessary, ToolTip1)
        ' The box panel also gets the program-selection list type and the device security
        ' settings.
        ctlBox.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.BoxMode, ToolTip1, UserControl.FSelectList.DataType.SelectBoxFromProgram, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security)
#If IT5PH33PLUGIN Then
        ' Plug-in 174's e-mail page keeps its certificate buttons off on a device without a hard disk.
        ctlEmail.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode, lblNecessary, ToolTip1, myParameterInfo.MessageBoxTitle, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
#Else
        ctlEmail.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode, lblNecessary, ToolTip1, myParameterInfo.MessageBoxTitle)
#End If
        ctlIfax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.IfaxMode, lblNecessary, ToolTip1)
        ' The abbreviated and group entry panels take no validator definition or tooltip.
        ctlAbbr.InitControl()
        ctlGroup.InitControl()

        ctlSipFax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.SipFaxMode, lblNecessary, ToolTip1)
        ctlIpAddFax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode, lblNecessary, ToolTip1)
        ctlWebDav.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.WebDavMode, lblNecessary, ToolTip1)
    End Sub


    ''' <summary>
    ''' コントロールのプロパティ設定
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <remarks></remarks>
    Private Sub SetPanelProperty(ByVal objControl As Control)
        With objControl
            .Dock = DockStyle.Fill
        End With
    End Sub

    ''' <summary>
    ''' パネルの表示非表示を設定する
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="blnVisible"></param>
    ''' <remarks></remarks>
    Private Sub SetPanelVisible(ByVal objControl As Control, ByVal blnVisible As Boolean)
        With objControl
            .Visible = blnVisible
        End With
    End Sub

    ''' <summary>
    ''' コンボボックス項目設定
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="itemList"></param>
    ''' <remarks></remarks>
    Private Overloads Sub SetComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
        ' DataSource is bound first, then the member names, so the items must expose properties
        ' named DisplayMember and ValueMember.
        With target
            .DataSource = itemList
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
        End With
    End Sub

    ''' <summary>
    ''' データコピー
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI()

        ' Besides filling controls, this normalises the key itself. An empty SendGroup becomes
        ' Scan, and a Fax key gets its communication setting switched on before the captions are
        ' built from it.
        With myEditProgramKey
            txtKeyNo.Text = .DispKeyNo  'KeyNo
            txtName.Text = .Name        'Name

            '///////////////////////
            'SendGroup
            '///////////////////////
            If .SendConfiguration.SendGroup = "" Then
                ' 送信先グループが未指定の場合、デフォルトはScanとする
                .SendConfiguration.SendGroup = "Scan"
            End If
            ' Runs after SendGroup has been defaulted, so the address panel never sees an empty
            ' group.
            ObjectToGUI_AddressInfo()

            ' Fax送信の場合は通信設定を使用にする
            If .WhatIsMySendMode = MfpData.Device.Common.CEnumDefine.SendModeType.Fax Then
                ' Stored as the lowercase text true, which CBool accepts, so a Fax key's
                ' communication caption always ends with the on text.
                .EnableCommunicationSetting = CStr(True).ToLower
            End If

            ObjectToGUI_ScanSetting(.EnableScanSetting)
            ObjectToGUI_CommunicationSetting(.EnableCommunicationSetting)

            '///////////////////////
            'SendMode
            '///////////////////////

            mySendMode = .SendConfiguration.AddressInfo.SendMode
            ' mySendMode has just been recorded; after this method returns, the Load handler
            ' passes it to ChangeSendMode to pick the visible panel.
            ObjectToGUI_ReferLicence(myEditProgramKey)   'プロファイル参照許可

            Select Case .SendConfiguration.AddressInfo.SendMode
                Case "IPAddressFax"
                    '## IP-Address Fax

                Case "SipFax"
                    '## SIP-Fax
                Case "None"
                    '## No Setting
            End Select

        End With

        '日付があるジョブ、画面表示時点が過去になっている場合はユーザからいつでも実行可能とするが
        '変更時の登録可能チェックは機器設定を行う。
        '過去と判定するには機器設定の日付を参照する必要があるため、ここで判定する
        Dim DeviceTime As MfpData.Device.Common.CCommonTime = myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
        ' A missing or empty year makes the check use the PC's current time. Otherwise year, month
        ' and day build a date at midnight, and a non-numeric or out-of-range part throws here
        ' during Load.
        If IsNothing(DeviceTime.Year) OrElse DeviceTime.Year.Length = 0 Then
            myDevDate = Now.ToString()
        Else
            myDevDate = New Date(Convert.ToInt32(DeviceTime.Year), Convert.ToInt32(DeviceTime.Month), Convert.ToInt32(DeviceTime.Day)).ToString()
        End If
        DeviceTime = Nothing

    End Sub

    ''' <summary>
    ''' 読込設定ボタン表示文字列作成
    ''' </summary>
    ''' <param name="strSettingMode"></param>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI_ScanSetting(ByVal strSettingMode As String)

        ' Empty text or False give the off caption, and a value CBool reads as True gives the on
        ' caption. For example, "true" yields the scan prefix plus the on text. Text CBool cannot
        ' convert throws InvalidCastException.
        Dim blnSettingOn As Boolean = True

        Dim strCaption As String = myScanSetting

        If strSettingMode = "" Then
            strCaption += myOffMessage
        Else
            Dim blnValue As Boolean = CBool(strSettingMode)
            If blnValue = False Then
                strCaption += myOffMessage
            ElseIf blnValue = blnSettingOn Then
                strCaption += myOnMessage
            End If
        End If

        lblScanSetting.Text = strCaption
    End Sub

    ''' <summary>
    ''' 通信設定ボタン表示文字列作成
    ''' </summary>
    ''' <param name="strSettingMode"></param>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI_CommunicationSetting(ByVal strSettingMode As String)
        ' Same mapping as the scan caption, applied to the communication setting label.
        Dim blnSettingOn As Boolean = True

        Dim strCaption As String = myCommunicationSetting

        If strSettingMode = "" Then
            strCaption += myOffMessage
        Else
            Dim blnValue As Boolean = CBool(strSettingMode)
            If blnValue = False Then
                strCaption += myOffMessage
            ElseIf blnValue = blnSettingOn Then
                strCaption += myOnMessage
            End If
        End If

        lblCommunicationSetting.Text = strCaption
    End Sub

    ''' <summary>
    ''' 設定値の登録処理を行う
    ''' </summary>
    ''' <param name="objProgramKey">登録する設定値</param>
    ''' <remarks></remarks>
    Private Sub GUIToObject(ByRef objProgramKey As MfpData.Device.Address.CProgramKey)

        ' The order is header first, then the active mode's address fields, then the reference
        ' setting. SendGroup comes from the working key itself and the send mode from mySendMode,
        ' so the mode written is the one whose panel is showing.
        GUIToObject_Header(objProgramKey, txtName.Text, myEditProgramKey.SendConfiguration.SendGroup, mySendMode)
        GUIToObject_AddressInfo(objProgramKey)
        GUIToObject_ReferLicence(objProgramKey)   'プロファイル参照許可

    End Sub

    ''' <summary>
    ''' 設定値の登録処理を行う(Header)
    ''' </summary>
    ''' <param name="objProgramKey">登録する設定値</param>
    ''' <param name="strName">名前</param>
    ''' <param name="strSendGroup">送信種別</param>
    ''' <param name="strSendMode">送信モード</param>
    ''' <remarks></remarks>
    Private Sub GUIToObject_Header(ByRef objProgramKey As MfpData.Device.Address.CProgramKey, ByVal strName As String, ByVal strSendGroup As String, ByVal strSendMode As String)

        ' Only name, send group and send mode are overwritten; every other field of the key is
        ' left as it is.
        With objProgramKey
            .Name = strName
            .SendConfiguration.SendGroup = strSendGroup
            .SendConfiguration.AddressInfo.SendMode = strSendMode
        End With

    End Sub

    ''' <summary>
    ''' 設定値の登録処理を行う(AddressInfo)
    ''' </summary>
    ''' <param name="objProgramKey">登録する設定値</param>
    ''' <remarks></remarks>
    Private Sub GUIToObject_AddressInfo(ByRef objProgramKey As MfpData.Device.Address.CProgramKey)

        Dim blnSmimeSetting As Boolean

        With objProgramKey

            ' Only the control for the key's current send mode writes into the key, so data held
            ' for other modes stays untouched. A mode not listed here writes nothing.
            Select Case .WhatIsMySendMode
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Fax
                    ' The fax panel fills both the fax address and the common fax configuration.
                    ctlFax.GUIToObject(.SendConfiguration.AddressInfo.FaxMode, _
                                       .FaxConfiguration.FaxCommonMode)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.Smb
                    ctlSmb.GUIToObject(.SendConfiguration.AddressInfo.SmbMode)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.Ftp
                    ctlFtp.GUIToObject(.SendConfiguration.AddressInfo.FtpServerMode)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.Box
                    ctlBox.GUIToObject(.SendConfiguration.AddressInfo.BoxMode)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.Email
                    ' The flag is reset before each call and read after it. True stores SmimeData
                    ' Exist and False stores NoExist, so the marker follows the latest e-mail
                    ' panel state.
                    blnSmimeSetting = False
                    ctlEmail.GUIToObject(.SendConfiguration.AddressInfo.EmailMode, _
                                         .SendConfiguration.AddressInfo.SmimeSetting, _
                                         blnSmimeSetting)

                    If blnSmimeSetting = True Then
                        .SendConfiguration.AddressInfo.SmimeData = "Exist"
                    Else
                        .SendConfiguration.AddressInfo.SmimeData = "NoExist"
                    End If

                Case MfpData.Device.Common.CEnumDefine.SendModeType.Ifax
                    ' Ifax also writes the capability into the fax configuration, not only the
                    ' address.
                    ctlIfax.GUIToObject(.SendConfiguration.AddressInfo.IfaxMode, _
                        .FaxConfiguration.IfaxMode.Capability)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                    ctlGroup.GUIToObject(.SendConfiguration.AddressInfo.GroupAbbrNo)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.Abbr
                    ' The abbreviated entry panel receives the whole AddressInfo rather than one
                    ' sub-object.
                    ctlAbbr.GUIToObject(.SendConfiguration.AddressInfo)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.SipFax
                    ctlSipFax.GUIToObject(.SendConfiguration.AddressInfo.SipFaxMode)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    ctlIpAddFax.GUIToObject(.SendConfiguration.AddressInfo.IPAddressFaxMode)

                Case MfpData.Device.Common.CEnumDefine.SendModeType.WebDav
                    ctlWebDav.GUIToObject(.SendConfiguration.AddressInfo.WebDavMode)
            End Select
        End With

    End Sub


    ''' <summary>
    ''' OKボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Filled by Validator and passed to SetFocusErrorControl when the check fails.
        Dim strMessage As String = ""

        ' 複数行の値を取得
        '//////////////////////////
        '    入力チェック
        '//////////////////////////
        GUIToObject(myEditProgramKey)

#If IT5PH33PLUGIN Then
        If Not Utility.CProgramKey.Validator(myEditProgramKey, strMessage, ctlBox.rdoSelectList_Acs.Checked.ToString, True, myDevDate, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix) Then
#Else
        ' The fourth argument is True on this path and False in the scan and communication
        ' handlers. The Box list radio state goes in as the text True or False. On failure
        ' DialogResult stays unset, so the form remains open.
        If Not Utility.CProgramKey.Validator(myEditProgramKey, strMessage, ctlBox.rdoSelectList_Acs.Checked.ToString, True, myDevDate) Then
#End If
            SetFocusErrorControl(strMessage)
            Exit Sub
        End If

        '2度入力機能が有効であり、Fax及びSip-Faxの場合は、2度入力を促す
        Dim isInputTwice As Boolean = False

        ' Double entry applies only when the device flag is on and the mode is SipFax or Fax; all
        ' other modes close straight after validation.
        If myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FunctionInfo.IsInputTwiceRegistration Then
            If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                isInputTwice = True
            ElseIf myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                isInputTwice = True
            End If
        End If

        If isInputTwice = True Then
            Dim faxNo As String
            If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                ' The number written into the key by GUIToObject just above is handed to the
                ' second-entry dialog.
                faxNo = myEditProgramKey.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            Else
                faxNo = myEditProgramKey.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            End If
            Using frm As New UserControl.FFaxNoInputTwice(faxNo, myParameterInfo, "/data/ABU2_addressEdit.html#Two ")
                ' Cancelling returns without setting DialogResult, so the form stays open with the
                ' screen values already written into the working key.
                If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End Using
        End If

        ' Setting DialogResult closes this modal form; the caller then reads EditProgramKey.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub


    ''' <summary>
    ''' キャンセルボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Values written into the working key by earlier button handlers, or by accepted
        ' sub-dialogs, stay in it after Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' [設定読込]ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnScanSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanSetting_AcsD.Click

        Dim frm As Detail.FScanSetting

        Dim strMessage As String = ""

        ' 複数行の値を取得
        '//////////////////////////
        '    入力チェック
        '//////////////////////////
        GUIToObject(myEditProgramKey)


#If IT5PH33PLUGIN Then
        If Not Utility.CProgramKey.Validator(myEditProgramKey, strMessage, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix) Then
#Else
        ' The screen is written and validated before the sub-dialog opens, so the sub-dialog
        ' starts from the current values; a failed check never opens it.
        If Not Utility.CProgramKey.Validator(myEditProgramKey, strMessage, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate) Then
#End If
            SetFocusErrorControl(strMessage)
            Exit Sub
        End If

        ' The wait cursor covers only the construction of the dialog, not the time it is shown.
        Me.Cursor = Cursors.WaitCursor

        '設定からコピーした新しいデータでオブジェクトを生成
        frm = New Detail.FScanSetting(Me, myParameterInfo, myDeviceInfo)

        Me.Cursor = Cursors.Default

        With frm
            ' The dialog receives copies, so cancelling it leaves both keys of this form
            ' unchanged.
            .OriginalProgramKey = myOriginalProgramKey.Copy()
            .EditProgramKey = myEditProgramKey.Copy()

            'デフォルトセットアップ
            DefaultSetting(.EditProgramKey, .OriginalProgramKey)

            ' On OK the working key is replaced by a copy of the dialog's key, and only the scan
            ' caption is refreshed; the panels are not reloaded.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                myEditProgramKey = .EditProgramKey.Copy()
                ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
            End If
        End With

        ' Disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
        frm.Dispose()
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Scan Setting Default Setting
    ''' </summary>
    ''' <param name="objEditProgramKey"></param>
    ''' <param name="objOriginalProgramKey"></param>
    ''' <remarks></remarks>
    Private Sub DefaultSetting(ByVal objEditProgramKey As MfpData.Device.Address.CProgramKey, _
                               ByVal objOriginalProgramKey As MfpData.Device.Address.CProgramKey)

        ' Defaults apply only when IsEntry and IsEnableScanSetting are both False; any other key
        ' keeps its scan configuration as it is.
        With objEditProgramKey
            '新規登録もしくは[設定読込]を未使用の場合はデフォルト値を設定する

            'Dpi200x200
            'TextPrintedPhoto
            'Pdf（固定）
            'Color(Auto)
            '30*30

            If Not .IsEntry AndAlso Not .IsEnableScanSetting Then
                .ScanConfiguration.Resolution.Type = "Dpi200x200"
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"

                '機能設定上、カラー/フルカラーは表示しない  DefaultColorMode
                If .WhatIsMySendMode = MfpData.Device.Common.CEnumDefine.SendModeType.IPAddressFax OrElse _
                       .WhatIsMySendMode = MfpData.Device.Common.CEnumDefine.SendModeType.SipFax Then
                    ' For IP-address and SIP fax, a Color target model keeps its colour settings.
                    ' Every other model is forced to Black with auto colour off. PDF is the format
                    ' in every branch.
                    If .WhatIsMyTargetModel = MfpData.Device.Common.CEnumDefine.TargetModelType.Color Then
                        .ScanConfiguration.FileFormat = "Pdf"
                    Else
                        .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                        .JobCommonConfiguration.ColorInfo.Mode = "Black"
                        .ScanConfiguration.FileFormat = "Pdf"
                    End If
                Else
                    .ScanConfiguration.FileFormat = "Pdf"
                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' [通信設定]ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCommunicationSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommunicationSetting_AcsD.Click

        Dim frm As Detail.FCommunicationSetting
        Dim strMessage As String = ""

        ' 複数行の値を取得
        '//////////////////////////
        '    入力チェック
        '//////////////////////////
        GUIToObject(myEditProgramKey)

        ' 機能設定値の登録処理を行う
#If IT5PH33PLUGIN Then
        If Not Utility.CProgramKey.Validator(myEditProgramKey, strMessage, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix) Then
#Else
        ' Same write-and-validate step as the scan button, with False as the fourth argument.
        If Not Utility.CProgramKey.Validator(myEditProgramKey, strMessage, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate) Then
#End If
            SetFocusErrorControl(strMessage)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        '設定からコピーした新しいデータでオブジェクトを生成
        frm = New Detail.FCommunicationSetting(Me, myParameterInfo, myDeviceInfo)

        Me.Cursor = Cursors.Default


        With frm
            ' Unlike the scan button, no defaults are applied to the copies before this dialog is
            ' shown.
            .OriginalProgramKey = myOriginalProgramKey.Copy()
            .EditProgramKey = myEditProgramKey.Copy()
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                myEditProgramKey = .EditProgramKey.Copy()
                ' Only the communication caption is refreshed after OK.
                ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)
            End If
        End With

        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub cmbSendMode_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' フォームをLoadする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strSendRange As String

        ' ObjectToGUI must run first, because it sets mySendMode, which ChangeSendMode uses to
        ' show the matching panel.
        ObjectToGUI()
        ChangeSendMode(mySendMode)

        '送信種別を取得する
        strSendRange = myParameterInfo.GetSendModeNameProgramKey(myEditProgramKey.SendConfiguration.AddressInfo.SendMode, True)
        If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" OrElse _
           myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "IPAddressFax" Then
            strSendRange += "/" & myParameterInfo.GetTargetModelName(myEditProgramKey.WhatIsMyTargetModel.ToString)
        End If

        Me.Text = Me.Text + "(" & strSendRange & ")"
    End Sub

    ''' <summary>
    ''' データに変更があるかチェックする
    ''' </summary>
    ''' <param name="strSendGroup"></param>
    ''' <param name="strSendMode"></param>
    ''' <returns>true:するがある</returns>
    ''' <remarks></remarks>
    Private Function IsDataEdited(ByVal strSendGroup As String, ByVal strSendMode As String) As Boolean

        Dim blnRet As Boolean

        ' Both copies start from the working key. One receives the current screen with the given
        ' group and mode, and the other is reset to defaults with the same group and mode, so only
        ' differences from the defaults remain.
        Dim objEditProgramKey As MfpData.Device.Address.CProgramKey = myEditProgramKey.Copy
        Dim objDefaultProgramKey As MfpData.Device.Address.CProgramKey = myEditProgramKey.Copy

        GUIToObject_Header(objEditProgramKey, txtName.Text, strSendGroup, strSendMode)
        ' Only header and address info are applied; the reference setting takes no part in this
        ' comparison.
        GUIToObject_AddressInfo(objEditProgramKey)

#If IT5PH33PLUGIN Then
        Utility.CProgramKey.SettingDefault(objDefaultProgramKey, myDeviceInfo.IsA4Device)
#Else
        Utility.CProgramKey.SettingDefault(objDefaultProgramKey)
#End If
        With objDefaultProgramKey
            ' Group and mode are copied over, so a different mode on its own never counts as an
            ' edit.
            .SendConfiguration.SendGroup = objEditProgramKey.SendConfiguration.SendGroup
            .SendConfiguration.AddressInfo.SendMode = objEditProgramKey.SendConfiguration.AddressInfo.SendMode
        End With

        blnRet = False

        ' The checks run in order and stop at the first mismatch. The result is True if any of the
        ' six parts differs by Equals, and False otherwise.
        If Not objEditProgramKey.IsEnableScanSetting.Equals(objDefaultProgramKey.IsEnableScanSetting) Then
            blnRet = True
        ElseIf Not objEditProgramKey.IsEnableCommunicationSetting.Equals(objDefaultProgramKey.IsEnableCommunicationSetting) Then
            blnRet = True
        ElseIf Not objEditProgramKey.JobCommonConfiguration.Equals(objDefaultProgramKey.JobCommonConfiguration) Then
            blnRet = True
        ElseIf Not objEditProgramKey.ScanConfiguration.Equals(objDefaultProgramKey.ScanConfiguration) Then
            blnRet = True
        ElseIf Not objEditProgramKey.SendConfiguration.Equals(objDefaultProgramKey.SendConfiguration) Then
            blnRet = True
        ElseIf Not objEditProgramKey.FaxConfiguration.Equals(objDefaultProgramKey.FaxConfiguration) Then
            blnRet = True
        End If

        Return blnRet
    End Function

    ''' <summary>
    ''' 送信モードを変更する
    ''' </summary>
    ''' <param name="strSendMode"></param>
    ''' <remarks></remarks>
    Private Sub ChangeSendMode(ByVal strSendMode As String)
        ChengePanelSetting(strSendMode)
    End Sub


    ''' <summary>
    ''' 送信先モードに応じてパネルの表示非表示を切り替え処理を行う
    ''' </summary>
    ''' <param name="strSendMode"></param>
    ''' <remarks></remarks>
    Private Sub ChengePanelSetting(ByVal strSendMode As String)

        ' All twelve panels are hidden first, so exactly one is shown for a listed mode; a mode
        ' text not listed below leaves every panel hidden.
        SetPanelVisible(ctlNoSetting, False)
        SetPanelVisible(ctlFax, False)
        SetPanelVisible(ctlSmb, False)
        SetPanelVisible(ctlFtp, False)
        SetPanelVisible(ctlBox, False)
        SetPanelVisible(ctlEmail, False)
        SetPanelVisible(ctlIfax, False)
        SetPanelVisible(ctlGroup, False)
        SetPanelVisible(ctlAbbr, False)
        SetPanelVisible(ctlIpAddFax, False)
        SetPanelVisible(ctlSipFax, False)
        SetPanelVisible(ctlWebDav, False)

        Select Case strSendMode
            Case "None"
                SetPanelVisible(ctlNoSetting, True)
            Case "Email"
                SetPanelVisible(ctlEmail, True)
            Case "Ifax"
                SetPanelVisible(ctlIfax, True)
            Case "Ftp"
                SetPanelVisible(ctlFtp, True)
            Case "Smb"
                SetPanelVisible(ctlSmb, True)
            Case "Box"
                SetPanelVisible(ctlBox, True)
            Case "Fax"
                SetPanelVisible(ctlFax, True)
            Case "Abbr"
                SetPanelVisible(ctlAbbr, True)
            Case "GroupAbbr"
                SetPanelVisible(ctlGroup, True)
            Case "" ' カンマ区切りの初期値だとここが通る
                SetPanelVisible(ctlNoSetting, True)
            Case "SipFax"
                SetPanelVisible(ctlSipFax, True)
            Case "IPAddressFax"
                SetPanelVisible(ctlIpAddFax, True)
            Case "WebDav"
                SetPanelVisible(ctlWebDav, True)
        End Select

        ' Recorded last, so GUIToObject_Header writes the mode of the panel now showing.
        mySendMode = strSendMode

    End Sub

    ''' <summary>
    ''' 送信種別を変更する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeSendGroup()
        Dim strSendGroup As String = ""
        Dim strSendMode As String = ""

        strSendGroup = myEditProgramKey.Name

        myEditProgramKey.SendConfiguration.SendGroup = strSendMode
        myOriginalProgramKey.SendConfiguration.SendGroup = strSendMode

        ' Both keys are reset to defaults, then the address panel and both captions are redrawn
        ' from the working key, and the no-setting panel is shown.
        InitData()
        DispInitData()
        ChengePanelSetting("None")
    End Sub

    Private Sub InitData()
#If IT5PH33PLUGIN Then
        ' The IT5PH33PLUGIN build also tells the default setter whether the device is A4.
        Utility.CProgramKey.SettingDefault(myEditProgramKey, myDeviceInfo.IsA4Device)
#Else
        Utility.CProgramKey.SettingDefault(myEditProgramKey)
#End If
#If IT5PH33PLUGIN Then
        Utility.CProgramKey.SettingDefault(myOriginalProgramKey, myDeviceInfo.IsA4Device)
#Else
        Utility.CProgramKey.SettingDefault(myOriginalProgramKey)
#End If
    End Sub

    Private Sub DispInitData()
        ' Redraws from the working key only; the name and key number boxes keep their text.
        ObjectToGUI_AddressInfo()
        ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
        ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)
    End Sub

    Private Sub FSingleEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Routes Alt+F4 through the Cancel button, so closing this way also sets DialogResult to
        ' Cancel.
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            'ALT + F4 押下時の処理
            '他にやり方を思いつかなかったのでここに記載->CSTDコントロール側で処理されてしまう
            btnCancel.PerformClick()
        End If
    End Sub

    Private Sub rdoSendGroupScan_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeSendGroup()
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Uses the HelpProvider that SetFormStyle configured with the parent's help folder.
        Library.CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

    ''' <summary>
    ''' 「設定」ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReferenceSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReferenceSet.Click
        Dim objFrmNew As UserControl.FSelectRefer

        ' The dialog gets the key's current reference setting and a help page anchor. On OK its
        ' ReferData replaces the key's setting and the display is redrawn.
        objFrmNew = New UserControl.FSelectRefer(myDeviceInfo, myEditProgramKey.ReferLicence, myParameterInfo, _
                                                 "/data/ABU2_addressPEdit.html#DetailAddressReffer")
        Try
            With objFrmNew
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    myEditProgramKey.ReferLicence = objFrmNew.ReferData
                    Me.dispReffer()
                End If
            End With
        Finally
            ' Disposes the dialog even if showing it or applying its result throws.
            objFrmNew.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 設定値の登録処理を行う(プロファイル参照許可)
    ''' </summary>
    ''' <param name="objProgramKey">登録する設定値</param>
    ''' <remarks></remarks>
    Private Sub GUIToObject_ReferLicence(ByRef objProgramKey As MfpData.Device.Address.CProgramKey)
        ' Copies the working key's reference setting into the target. When the target is the
        ' working key itself, as in GUIToObject, the setting is replaced by a copy of itself.
        objProgramKey.ReferLicence = myEditProgramKey.ReferLicence.Copy
    End Sub

    ''' <summary>
    ''' コピーしたデータをダイアログに反映させる(プロファイル参照許可)
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI_ReferLicence(ByRef objProgramKey As MfpData.Device.Address.CProgramKey)
        Dim strSendMode As String = ""

        'プロファイル参照許可未設定の場合
        If objProgramKey.ReferLicence.UseReferLicence = "" Then
            Return
        End If

        'プロファイル参照許可の文字列を作成
        Me.dispReffer()

    End Sub

#End Region

End Class
End Namespace
