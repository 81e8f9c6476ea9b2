' Plug-ins 171 and 170 compile this file too, with ICARUSPH10PLUGIN or PELMEDOR defined: their names and device data are V6.5's and V6.2's (MfpData).
#If ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.ProgramKey.Detail
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.ProgramKey.Detail
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.ProgramKey.Detail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#End If

Namespace GUI.Setting.Address.ProgramKey

''' <summary>
''' Edits one program key in a modal dialog. The caller sets EditProgramKey and OriginalProgramKey,
''' shows the form, and reads EditProgramKey back after OK. On load, ObjectToGUI copies the key into
''' the name box, into the one destination page that matches its send mode, and into the scan and
''' communication labels, and ChengePanelSetting hides every other page. The OK, scan-setting and
''' communication-setting buttons first write the pages back into the key with GUIToObject and run
''' the shared validator, stopping with a message if a check fails. The scan and communication
''' dialogs work on copies of both keys, and this form takes over the dialog's copy only when it
''' returns OK. Builds without ICARUSPH10PLUGIN and PELMEDOR also handle a VLAN call, which reads
''' page names and box counts from the VLAN copy of the device data.
''' </summary>
Public Class FSingleEdit

    ''' <summary>
    ''' InitializeComponent must run before myInit, because myInit configures the designer's
    ''' controls. The key is not passed in here; it reaches the form through the properties and is
    ''' shown only when the form loads.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, Optional ByVal _IsVLANCall As Boolean = False)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Stored before myInit runs, since InitControl counts boxes through
        ' IsSmbFileSharingBoxCount, which reads this flag to choose the VLAN or the normal address
        ' book.
        myIsVLANCall = _IsVLANCall

        '>>> 2011/02/10
        '初期化処理を独立メソッドに移行
        'Windows フォーム デザイナの初期化処理の後で初期化を追加

        myInit(_ParameterInfo, _DeviceInfo)

        '<<< 2011/02/10
    End Sub

#Region "メンバー"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As CDevice
    ''' <summary>
    ''' The key being edited. GUIToObject writes into it in place, and the scan and communication
    ''' dialogs can replace the whole object with their copy on OK, so a caller must read the result
    ''' back through EditProgramKey rather than keep its own reference.
    ''' </summary>
    Private myEditProgramKey As CProgramKey
    ''' <summary>
    ''' Reference key. The email page compares S/MIME settings against it, the sub-dialogs receive
    ''' copies of it, and InitData resets it to defaults along with the edited key.
    ''' </summary>
    Private myOriginalProgramKey As CProgramKey
    Private mySendModeList As String()
    Private myMessageBox As CMessageBox

    '読込設定・通信設定
    Private myScanSetting As String
    ''' <summary>
    ''' The label prefixes and On/Off texts are loaded once in myInit. The two label methods join a
    ''' prefix with one of the two texts.
    ''' </summary>
    Private myCommunicationSetting As String
    Private myOnMessage As String
    Private myOffMessage As String

    '送信モード
    Private mySendMode As String
    '装置日時
    Private myDevDate As String

    'VLAN用判定フラグ
    Private myIsVLANCall As Boolean

    Private myIsSSLOn As Boolean

#End Region

#Region "プロパティ"
    '>>> 2011/04/04
    '   0309941:PowerPC活性化対応
    Public Property EditProgramKey() As CProgramKey
        Set(ByVal Value As CProgramKey)
            ' Must be set before the form loads, because FSingleEdit_Load reads it at once.
            ' ObjectToGUI can change it there; for example, an empty send group becomes Scan and a
            ' fax key gets its communication setting switched on.
            myEditProgramKey = Value
        End Set
        Get
            EditProgramKey = myEditProgramKey
        End Get
    End Property
    '<<< 2011/04/04

    Public WriteOnly Property OriginalProgramKey() As CProgramKey
        Set(ByVal Value As CProgramKey)
            ' Also needed before load when the key is an email key, because the email page reads
            ' its S/MIME setting. Both sub-dialog buttons copy it, so it must be set before either
            ' can be used.
            myOriginalProgramKey = Value
        End Set
    End Property

    Public WriteOnly Property IsSSLOn() As Boolean
        Set(ByVal Value As Boolean)
            myIsSSLOn = Value
        End Set
    End Property

#End Region

#Region "初期化処理"
    '===================================================================================================
    '   機能：Form用の初期化処理
    ' 引数：_ParameterInfo          ： パラメータ情報集合クラス
    '       _DeviceInfo            ： デバイス情報クラス
    '   戻値：なし
    '===================================================================================================
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)

        ' The parameter info supplies the message box title, the help folder, prefix/suffix
        ' support, and mode and model names. The device info supplies every device setting that
        ' the pages and checks read.
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        '>>> 2011/08/18 履歴No.597（サインイン情報復帰不具合）対応
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)
        '<<< 2011/08/18 履歴No.597（サインイン情報復帰不具合）対応

        myScanSetting = CResource.GetResource("ListColumn_ScanSetting", "", "")
        myCommunicationSetting = CResource.GetResource("ListColumn_CommunicationSetting", "", "")
        myOnMessage = CResource.GetResource("ListColumn_SettingOn", "", "")
        myOffMessage = CResource.GetResource("ListColumn_SettingOff", "", "")

        'フォームオブジェクトのスタイル設定
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_490, _
                      btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        ' The pages are initialized before InitPanel docks them. Neither step touches the key,
        ' which is shown only in FSingleEdit_Load.
        InitControl()   '各コントロール限定

        InitPanel() '各部品パネル限定

    End Sub

    'コントロールの初期化処理
    '===================================================================================================
    '   機能：コントロールを初期化する。
    '   引数：なし
    '   戻値：なし
    '===================================================================================================
    Private Sub InitControl()

        '必須表記
        txtName.InitControl(Define.Validater.DefAddress_ProgramKey.Name, GUI.UserComponent.PsaInputText.ControlType.UnderLine, lblName_Acs, lblNecessary, ToolTip1)

        Dim blnNecessaryFaxMode As Boolean
        Dim blnLine2 As Boolean
        Dim blnLine3 As Boolean
        Dim blnLine4 As Boolean

        'Faxモード
        If myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") = False And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True Then
            blnLine2 = True
        Else
            blnLine2 = False
        End If
        If myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") = False And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True Then
            blnLine3 = True
        Else
            blnLine3 = False
        End If
        If myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") = False And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True Then
            blnLine4 = True
        Else
            blnLine4 = False
        End If
        If blnLine2 = False And blnLine3 = False And blnLine4 = False Then
            blnNecessaryFaxMode = False
        Else
            blnNecessaryFaxMode = True
        End If
        ' The flags are fixed at this point: fax necessity, prefix/suffix support, PKI mode for
        ' SMB, the security and SMB sharing settings plus the box-count limit for Box, and HDD
        ' presence for Email. They are not recomputed when the key or its mode changes later.
        ctlFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FaxMode, lblNecessary, ToolTip1, blnNecessaryFaxMode, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo), myDeviceInfo)
        'Smbモード
        '必須表記
        ctlSmb.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SmbMode, lblNecessary, ToolTip1, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
        'Ftpモード
        '必須表記
        ctlFtp.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode, lblNecessary, ToolTip1)
        'Boxモード
        '判定メソッド改修
        ctlBox.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.BoxMode, ToolTip1, FSelectList.DataType.SelectBoxFromProgram,
                           myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security,
                           myDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork.SmbServerSetting.FileSharingSetting.IsSmbFileSharing,
                           IsSmbFileSharingBoxCount())
        'Emailモード
        '必須表示
        ctlEmail.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode, lblNecessary, ToolTip1, myParameterInfo.MessageBoxTitle, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
        'Ifaxモード
        '必須
        ctlIfax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IfaxMode, lblNecessary, ToolTip1)
        'Abbrモード
        ctlAbbr.InitControl()
        'Groupモード
        ctlGroup.InitControl()
        'SipFaxモード
        '必須
        ctlSipFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SipFaxMode, lblNecessary, ToolTip1)
        'IPAddressFaxモード
        '必須
        ctlIpAddFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode, lblNecessary, ToolTip1)
        'WebDavモード
        '必須
        ctlWebDav.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.WebDavMode, lblNecessary, ToolTip1)
    End Sub

#End Region

#Region "パネル処理"

    '===================================================================================================
    '   機能：パネル属性を設定する
    '   引数：Control
    '   戻値：なし
    '===================================================================================================
    Private Sub SetPanelProperty(ByVal objControl As Control)
        With objControl
            ' Every page fills the same client area, so whichever page ChengePanelSetting leaves
            ' visible takes up the whole area.
            .Dock = System.Windows.Forms.DockStyle.Fill
        End With

    End Sub

    Private Sub SetPanelVisible(ByVal objControl As Control, ByVal blnVisible As Boolean)
        With objControl
            .Visible = blnVisible
        End With
    End Sub

    Private Sub SetComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)

        ' Each item in itemList must expose properties named DisplayMember and ValueMember. The
        ' data source is assigned first, so both member names are resolved against its items.
        target.DataSource = itemList
        target.DisplayMember = "DisplayMember"
        target.ValueMember = "ValueMember"

    End Sub
#End Region

#Region "コントロールデータ連動"
    '===================================================================================================
    'プログラムキー［Object->GUI］
    '===================================================================================================
    Private Sub ObjectToGUI()
        ' Fills the form from myEditProgramKey and records its send mode. FSingleEdit_Load depends
        ' on mySendMode being set here before it calls ChangeSendMode.
        With myEditProgramKey
            '------------'
            'Header'
            '------------'
            'キー№
            txtKeyNo.Text = .DispKeyNo

            '名称
            txtName.Text = .Name
            '送信分類
            If .SendConfiguration.SendGroup = "" Then .SendConfiguration.SendGroup = "Scan"

            '-------------------'
            'AddressInfo情報'
            '-------------------'
            ObjectToGUI_AddressInfo()
            'Scan/Communication情報
            Dim stype As SendModeType = .WhatIsMySendMode
            ' A fax key always has its communication setting switched on. CStr(True).ToLower gives
            ' "true", which the label method below reads as On. The change is made on the key
            ' itself, so it is also written back on OK.
            If stype = SendModeType.Fax Then
                .EnableCommunicationSetting = CStr(True).ToLower
            End If
            ' Only the On/Off labels are set here. The detailed scan and communication values are
            ' edited in their own dialogs.
            ObjectToGUI_ScanSetting(.EnableScanSetting)
            ObjectToGUI_CommunicationSetting(.EnableCommunicationSetting)

            ' Kept for ChangeSendMode at load and for GUIToObject_Header, which writes it back.
            ' After this point only ChengePanelSetting changes it.
            mySendMode = .SendConfiguration.AddressInfo.SendMode
            'ReferLicence情報

            ObjectToGUI_ReferLicence(myEditProgramKey)

            Select Case .SendConfiguration.AddressInfo.SendMode
                Case "IPAddressFax"
                Case "SipFax"
                Case "None"
            End Select

        End With

        '>>>>2011/05/18
        '追加
        With myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
            ' With no device year, the current local time is used. Otherwise Year, Month and Day
            ' must be numeric text, which Convert.ToInt32 turns into a DateTime at midnight. The
            ' resulting string, in the current culture's format, goes to the validator and to the
            ' email page.
            If IsNothing(.Year) OrElse .Year.Length = 0 Then
                myDevDate = Now.ToString
            Else
                myDevDate = New DateTime(Convert.ToInt32(.Year), Convert.ToInt32(.Month), Convert.ToInt32(.Day)).ToString
            End If
        End With

    End Sub

    '===================================================================================================
    '   機能：読込設定の表示処理
    '   引数：strSettingMode   ：設定有無
    '   戻値：なし
    '===================================================================================================
    Private Sub ObjectToGUI_ScanSetting(ByVal strSettingMode As String)

        Const ON_MODE As Boolean = True

        Dim strScanSetting As String
        strScanSetting = myScanSetting

        ' An empty value means Off. Otherwise CBool decides, so "true" or "True" shows the On text
        ' and "false" shows the Off text. Example: a key with EnableScanSetting "true" shows the
        ' scan prefix followed by the On text.
        If strSettingMode = "" Then
            strScanSetting &= myOffMessage
        Else
            Dim blnSettingMode As Boolean = CBool(strSettingMode)
            If blnSettingMode Then
                If blnSettingMode = ON_MODE Then
                    strScanSetting &= myOnMessage
                End If
            Else
                strScanSetting &= myOffMessage
            End If
        End If

        lblScanSetting.Text = strScanSetting

    End Sub

    '===================================================================================================
    '   機能：通信設定の表示処理
    '   引数：strSettingMode   ：設定有無
    '   戻値：なし
    '===================================================================================================
    Private Sub ObjectToGUI_CommunicationSetting(ByVal strSettingMode As String)

        Const ON_MODE As Boolean = True

        Dim strCommunicationSetting As String
        strCommunicationSetting = myCommunicationSetting

        ' Same rule as the scan label. An empty value or a false value shows the Off text, and a
        ' true value shows the On text.
        If strSettingMode = "" Then
            strCommunicationSetting &= myOffMessage
        Else
            Dim blnSettingMode As Boolean = CBool(strSettingMode)
            If blnSettingMode Then
                If blnSettingMode = ON_MODE Then
                    strCommunicationSetting &= myOnMessage
                End If
            Else
                strCommunicationSetting &= myOffMessage
            End If
        End If

        lblCommunicationSetting.Text = strCommunicationSetting

    End Sub

    '===================================================================================================
    'プログラムキー［GUI->Object］
    '===================================================================================================
    Private Sub GUIToObject(ByRef objProgramKey As CProgramKey)

        'Header
        GUIToObject_Header(objProgramKey, txtName.Text, myEditProgramKey.SendConfiguration.SendGroup, mySendMode)
        'AddressInfo
        GUIToObject_AddressInfo(objProgramKey)
        'ReferLicence
        GUIToObject_ReferLicence(objProgramKey)
    End Sub

    '===================================================================================================
    '   機能：編集データの設定(Header)
    '   引数：objprogramKey：編集データ
    '   戻値：なし
    '===================================================================================================
    Private Sub GUIToObject_Header(ByRef objProgramKey As CProgramKey, ByVal strName As String, ByVal strSendGroup As String, ByVal strSendMode As String)
        ' The name comes from the text box. The send group comes from the caller, which is
        ' myEditProgramKey in GUIToObject and an argument in IsDataEdited. The mode comes from
        ' mySendMode, not from any control.
        With objProgramKey
            .Name = strName
            .SendConfiguration.SendGroup = strSendGroup
            .SendConfiguration.AddressInfo.SendMode = strSendMode
        End With
    End Sub

    '===================================================================================================
    '   機能：編集データの設定(AddressInfo)
    '   引数：objprogramKey：編集データ
    '   戻値：なし
    '===================================================================================================
    Private Sub GUIToObject_AddressInfo(ByRef objProgramKey As CProgramKey)

        ' Only the page for the key's current mode is read. Data the key holds for other modes is
        ' left as it was.
        With objProgramKey
            'モードによって入力された値を機種に反映
            Dim stype As SendModeType = .WhatIsMySendMode
            Select Case stype
                ' The Fax and Ifax pages fill two parts of the key: the address entry and the
                ' matching part of the fax configuration.
                Case SendModeType.Fax
                    'Fax部品
                    ctlFax.GUIToObject(.SendConfiguration.AddressInfo.FaxMode, .FaxConfiguration.FaxCommonMode)

                Case SendModeType.Smb
                    ctlSmb.GUIToObject(.SendConfiguration.AddressInfo.SmbMode)
                Case SendModeType.Ftp
                    ctlFtp.GUIToObject(.SendConfiguration.AddressInfo.FtpServerMode)
                Case SendModeType.Box
                    ctlBox.GUIToObject(.SendConfiguration.AddressInfo.BoxMode)
                Case SendModeType.Email
                    ' The S/MIME flag starts False, and its value after the email page's
                    ' GUIToObject decides SmimeData: "Exist" when True, "NoExist" otherwise.
                    Dim IsS_MimeTarget As Boolean = False
                    ctlEmail.GUIToObject(.SendConfiguration.AddressInfo.EmailMode, .SendConfiguration.AddressInfo.SmimeSetting, IsS_MimeTarget)
                    If IsS_MimeTarget = True Then
                        .SendConfiguration.AddressInfo.SmimeData = "Exist"
                    Else
                        .SendConfiguration.AddressInfo.SmimeData = "NoExist"
                    End If

                Case SendModeType.Ifax
                    ctlIfax.GUIToObject(.SendConfiguration.AddressInfo.IfaxMode, .FaxConfiguration.IfaxMode.Capability)
                ' The group page writes only the group number, while the abbreviation page
                ' receives the whole address info.
                Case SendModeType.GroupAbbr
                    ctlGroup.GUIToObject(.SendConfiguration.AddressInfo.GroupAbbrNo)
                Case SendModeType.Abbr
                    ctlAbbr.GUIToObject(.SendConfiguration.AddressInfo)
                Case SendModeType.SipFax
                    ctlSipFax.GUIToObject(.SendConfiguration.AddressInfo.SipFaxMode)
                Case SendModeType.IPAddressFax
                    ctlIpAddFax.GUIToObject(.SendConfiguration.AddressInfo.IPAddressFaxMode)

                Case SendModeType.WebDav
                    ctlWebDav.GUIToObject(.SendConfiguration.AddressInfo.WebDavMode)
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Writes the pages into the key, validates it, asks for the fax number a second time when the
    ''' device requires that, and only then closes with OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strMsg As String = ""
        Dim blnErr As Boolean

        ' The key is updated in place before validation, so a failed check still leaves the
        ' entered values in myEditProgramKey.
        GUIToObject(myEditProgramKey)

        ' Validator returns False on failure and puts the message resource key in strMsg. The box
        ' page's select-list choice is passed as "True" or "False" text. This is the only call in
        ' the form that passes True as the fourth argument.
        blnErr = Utility.CProgramKey.Validator(myEditProgramKey, strMsg, ctlBox.rdoSelectList_Acs.Checked.ToString, True, myDevDate, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo))

        If blnErr = False Then
            SetFocusErrorControl(strMsg)
            Exit Sub
        End If

        '>>>2013/03/26
        Dim blnCheck As Boolean
        blnCheck = False

        'ファクタス登録同一FAX入力判定
        If myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FunctionInfo.IsInputTwiceRegistration Then
            ' Only Fax and SipFax keys are checked again, and only when the device's setting for
            ' entering the number twice is on.
            If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                blnCheck = True
            ElseIf myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                blnCheck = True

            End If
        End If

        '入力されたFAX番号が同一か確認
        If blnCheck Then
            Dim _strFaxNo As String

            ' A SipFax key takes the number from its SIP data, and a Fax key takes it from its fax
            ' data.
            If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                _strFaxNo = myEditProgramKey.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

            Else
                _strFaxNo = myEditProgramKey.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            End If

            ' If the re-entry dialog returns Cancel, this form stays open. Any other result falls
            ' through and closes the form with OK.
            Using _FF As New FFaxNoInputTwice(_strFaxNo, myParameterInfo, "/data/ABU2_addressEdit.html#Two ")
                If _FF.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    '処理終了する　（OK押下無効）
                    Exit Sub
                End If
            End Using
        End If
        'イベント発生元（上位フォーム）へのOKを通知
        DialogResult = Windows.Forms.DialogResult.OK
        '<<<2013/03/26

    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it. Values that GUIToObject or a sub-dialog's OK
    ''' already put into myEditProgramKey stay in that object.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'イベント発生元（上位フォーム）へのCancelを通知
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnScanSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScanSetting_AcsD.Click
        Dim strMsg As String = ""
        Dim blnErr As Boolean

        ' The pages are written first so that the copy handed to the dialog carries the current
        ' input. Replacing myEditProgramKey on OK therefore keeps that input.
        GUIToObject(myEditProgramKey)
        ' The check must pass before the scan dialog opens. Here the fourth argument is False.
        blnErr = Utility.CProgramKey.Validator(myEditProgramKey, strMsg, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo))

        If blnErr = False Then
            SetFocusErrorControl(strMsg)
            Exit Sub
        End If

        ' The wait cursor covers only the construction of the dialog, not the time it is shown.
        Me.Cursor = Cursors.WaitCursor
        Dim Fss As New FScanSetting(Me, myParameterInfo, myDeviceInfo)
        Me.Cursor = Cursors.Default


        With Fss
            ' Both keys are passed as copies, so cancelling the dialog leaves this form's keys
            ' untouched.
            .OriginalProgramKey = myOriginalProgramKey.Copy
            .EditProgramKey = myEditProgramKey.Copy

            ' Defaults are filled into the key the dialog holds before it opens. They reach this
            ' form's key only if the dialog ends with OK.
            DefaultSetting(.EditProgramKey, .OriginalProgramKey)

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                'OKならデータを反映する
                myEditProgramKey = .EditProgramKey.Copy
                ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
            End If
        End With

        Fss.Dispose()

    End Sub


    Private Sub DefaultSetting(ByVal objEditProgramKey As CProgramKey, ByVal objOriginalProgramKey As CProgramKey)
        '>>>2010/10/26
        '新規時（＝Not登録済み）かつ、読込設定が「設定しない」なら、ADF機能有の場合のデフォルト値を設定する
        With objEditProgramKey
            ' The values replace whatever scan configuration the dialog's key carried. A
            ' registered key, or one whose scan setting is already on, passes through unchanged.
            If .IsEntry = False AndAlso .IsEnableScanSetting = False Then
                .ScanConfiguration.Resolution.Type = "Dpi200x200"
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"

                ' Every branch sets PDF. Only IPAddressFax and SipFax keys on a model other than
                ' a colour one also have auto colour turned off and black forced.
                If .WhatIsMySendMode = SendModeType.IPAddressFax OrElse .WhatIsMySendMode = SendModeType.SipFax Then
                    If .WhatIsMyTargetModel = TargetModelType.Color Then
                        '>>>2011/11/07 導入評価No.24
                        .ScanConfiguration.FileFormat = "Pdf"
                        '<<<2011/11/07 導入評価No.24
                    Else
                        .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                        .JobCommonConfiguration.ColorInfo.Mode = "Black"
                        .ScanConfiguration.FileFormat = "Pdf"
                    End If
                Else
                    '>>>2011/11/07 導入評価No.24
                    .ScanConfiguration.FileFormat = "Pdf"
                    '<<<2011/11/07 導入評価No.24
                End If
            End If
        End With
        '<<<2010/10/26
    End Sub

    '>>>2011/09/06
    '   0002574: [MicroUpdate1]サインイン情報復帰
    Private Sub btnCommunicationSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommunicationSetting_AcsD.Click
        Dim strMsg As String = ""
        Dim blnErr As Boolean

        GUIToObject(myEditProgramKey)
        ' Same order as the scan button: write the pages, validate with False as the fourth
        ' argument, and stop with a message on failure.
        blnErr = Utility.CProgramKey.Validator(myEditProgramKey, strMsg, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo))

        If blnErr = False Then
            SetFocusErrorControl(strMsg)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim Fcs As New FCommunicationSetting(Me, myParameterInfo, myDeviceInfo)
        Me.Cursor = Cursors.Default


        With Fcs
            ' Unlike the scan dialog, no defaults are filled into these copies before the dialog
            ' opens.
            .OriginalProgramKey = myOriginalProgramKey.Copy
            .EditProgramKey = myEditProgramKey.Copy

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                'OKならデータを反映する
                myEditProgramKey = .EditProgramKey.Copy
                ' Only the communication label is redrawn; the rest of the form already matches
                ' the key that was copied.
                ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)
            End If
        End With

        Fcs.Dispose()

    End Sub
    '<<<2011/09/06

    Private Sub cmbSendMode_Leave(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' ObjectToGUI must run before ChangeSendMode, because it sets mySendMode from the key.
        ObjectToGUI()

        ChangeSendMode(mySendMode)

        'タイトル変更
        Dim strTarget As String
        ' The title gets the mode name in parentheses. SipFax and IPAddressFax keys also get "/"
        ' and the target model name, for example "(mode/model)".
        strTarget = myParameterInfo.GetSendModeNameProgramKey(myEditProgramKey.SendConfiguration.AddressInfo.SendMode, True)
        If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" OrElse myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "IPAddressFax" Then
            strTarget = strTarget & "/" & myParameterInfo.GetTargetModelName(myEditProgramKey.WhatIsMyTargetModel.ToString)
        End If

        Me.Text &= "(" & strTarget & ")"

        ' Cleared first, so the label stays empty when the key number or the keys-per-page value
        ' is missing or not numeric, or when keys per page is zero.
        lblPageName.Text = ""

#If Not ICARUSPH10PLUGIN And Not PELMEDOR Then
        ' A VLAN call reads the keys-per-page value and the page names from the VLAN copy of the
        ' device data. Other calls use the branch below.
        If myIsVLANCall Then

            If Not String.IsNullOrEmpty(myDeviceInfo.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramKeyPerPage) AndAlso _
            Not String.IsNullOrEmpty(myEditProgramKey.KeyNo) AndAlso IsNumeric(myEditProgramKey.KeyNo) Then

                Dim intKeyNum As Integer = 0
                Dim intHitKeyPerPage As Integer = 0
                Dim intIndex As Integer = 0

                If Integer.TryParse(myEditProgramKey.KeyNo, intKeyNum) AndAlso _
                    Integer.TryParse(myDeviceInfo.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramKeyPerPage, intHitKeyPerPage) AndAlso _
                    intHitKeyPerPage > 0 Then

                    ' Keys count from 1. With 10 keys per page, key 10 gives (10-1)\10 = 0 and key
                    ' 11 gives 11\10 = 1. For positive key numbers, both branches equal
                    ' (key-1)\perPage.
                    If intKeyNum Mod intHitKeyPerPage = 0 Then
                        intIndex = (intKeyNum - 1) \ intHitKeyPerPage
                    Else
                        intIndex = intKeyNum \ intHitKeyPerPage
                    End If
                    ' ProgramPageNameList must hold an entry at the computed index, that is, at
                    ' least index+1 pages.
                    lblPageName.Text = myDeviceInfo.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList(intIndex).Name
                Else
                    Return
                End If
            End If
        Else
#End If
            ' The same page arithmetic on the normal device data. In builds with ICARUSPH10PLUGIN
            ' or PELMEDOR, this is the only branch.
            If Not String.IsNullOrEmpty(myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage) AndAlso _
            Not String.IsNullOrEmpty(myEditProgramKey.KeyNo) AndAlso IsNumeric(myEditProgramKey.KeyNo) Then

                Dim intKeyNum As Integer = 0
                Dim intHitKeyPerPage As Integer = 0
                Dim intIndex As Integer = 0

                If Integer.TryParse(myEditProgramKey.KeyNo, intKeyNum) AndAlso _
                    Integer.TryParse(myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage, intHitKeyPerPage) AndAlso _
                    intHitKeyPerPage > 0 Then

                    If intKeyNum Mod intHitKeyPerPage = 0 Then
                        intIndex = (intKeyNum - 1) \ intHitKeyPerPage
                    Else
                        intIndex = intKeyNum \ intHitKeyPerPage
                    End If
                    lblPageName.Text = myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(intIndex).Name
                Else
                    Return
                End If
            End If
#If Not ICARUSPH10PLUGIN And Not PELMEDOR Then
        End If
#End If
    End Sub

    ''' <summary>
    ''' Reports whether the current entries differ from a default key with the same group and mode.
    ''' Both sides are copies, so myEditProgramKey itself is not changed.
    ''' </summary>
    Private Function IsDataEdited(ByVal strSendGroup As String, ByVal strSendMode As String) As Boolean

        IsDataEdited = False

        'キャンセル操作でもデータが操作された場合でも規定キャンセルを行う為の処理

        Dim tEditProgramKey As CProgramKey = myEditProgramKey.Copy
        Dim tInitProgramKey As CProgramKey = myEditProgramKey.Copy
        '変更値を更新
        GUIToObject_Header(tEditProgramKey, txtName.Text, strSendGroup, strSendMode)
        GUIToObject_AddressInfo(tEditProgramKey)
        '初期値を更新
#If ICARUSPH10PLUGIN Or PELMEDOR Then
        ' These builds reset the key without a size argument. The other build passes whether the
        ' device is A4.
        Utility.CProgramKey.SettingDefault(tInitProgramKey)
#Else
        Utility.CProgramKey.SettingDefault(tInitProgramKey, myDeviceInfo.IsA4Device())
#End If

        ' Group and mode are taken from the edited copy, so only the remaining settings can
        ' differ.
        With tInitProgramKey
            .SendConfiguration.SendGroup = tEditProgramKey.SendConfiguration.SendGroup
            .SendConfiguration.AddressInfo.SendMode = tEditProgramKey.SendConfiguration.AddressInfo.SendMode
        End With

        ' The checks stop at the first difference, in this order: scan enable, communication
        ' enable, job common, scan, send and fax configuration.
        If tEditProgramKey.IsEnableScanSetting.Equals(tInitProgramKey.IsEnableScanSetting) = False Then
            IsDataEdited = True
        ElseIf tEditProgramKey.IsEnableCommunicationSetting.Equals(tInitProgramKey.IsEnableCommunicationSetting) = False Then
            IsDataEdited = True
        ElseIf tEditProgramKey.JobCommonConfiguration.Equals(tInitProgramKey.JobCommonConfiguration) = False Then
            IsDataEdited = True
        ElseIf tEditProgramKey.ScanConfiguration.Equals(tInitProgramKey.ScanConfiguration) = False Then
            IsDataEdited = True
        ElseIf tEditProgramKey.SendConfiguration.Equals(tInitProgramKey.SendConfiguration) = False Then
            IsDataEdited = True
        ElseIf tEditProgramKey.FaxConfiguration.Equals(tInitProgramKey.FaxConfiguration) = False Then
            IsDataEdited = True
        End If

    End Function

    'Panel制御
    Private Sub ChangeSendMode(ByVal strSendMode As String)
        ChengePanelSetting(strSendMode)
    End Sub

    '送信モード切り替えによるコントロール制御
    Private Sub ChengePanelSetting(ByVal strSendMode As String)

        ' All twelve pages are hidden first, so at most one is visible after the Select. A mode
        ' not listed here leaves every page hidden.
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
            ' An empty mode shows the no-setting page, just as "None" does.
            Case "" '※未選択時
                SetPanelVisible(ctlNoSetting, True)
            Case "SipFax"
                SetPanelVisible(ctlSipFax, True)
            Case "IPAddressFax"
                SetPanelVisible(ctlIpAddFax, True)
            Case "WebDav"
                SetPanelVisible(ctlWebDav, True)
        End Select

        ' Recorded after the switch. GUIToObject_Header later writes this value into the key.
        mySendMode = strSendMode

    End Sub

    '送信分類の処理
    Private Sub ChangeSendGroup()

        ' Clears the send group of both keys, resets both keys, redraws the pages and labels, and
        ' shows the no-setting page. That last step also sets mySendMode to "None".
        Dim strSendMode As String = ""

        myEditProgramKey.SendConfiguration.SendGroup = strSendMode
        myOriginalProgramKey.SendConfiguration.SendGroup = strSendMode

        '部品データの初期化
        InitData()
        '表示初期化
        DispInitData()

        ChengePanelSetting("None")

    End Sub

    Private Sub InitData()

#If ICARUSPH10PLUGIN Or PELMEDOR Then
        ' Both keys are reset, so the email page's S/MIME comparison and the copies handed to the
        ' sub-dialogs also start from defaults.
        Utility.CProgramKey.SettingDefault(myEditProgramKey)
        Utility.CProgramKey.SettingDefault(myOriginalProgramKey)
#Else
        Utility.CProgramKey.SettingDefault(myEditProgramKey, myDeviceInfo.IsA4Device())
        Utility.CProgramKey.SettingDefault(myOriginalProgramKey, myDeviceInfo.IsA4Device())
#End If

    End Sub
    ''' <summary>
    ''' Redraws from myEditProgramKey without touching the name box, the key number or mySendMode.
    ''' </summary>
    Private Sub DispInitData()
        '-------------------'
        'AddressInfo情報初期化'
        '-------------------'
        ObjectToGUI_AddressInfo()
        'Scan/Communication情報
        ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
        ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)

    End Sub


    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Alt+F4 goes through the Cancel button, so closing this way gives the same Cancel result.
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            btnCancel.PerformClick()
        End If

    End Sub

    '送信分類
    '===================================================================================================
    '   機能：DeviceSend送信分類「Scan」選択時のイベント
    '      データ変更対象が「送信分類」の場合
    '   引数：なし
    '   戻値：なし
    '   備考：なし
    '===================================================================================================
    Private Sub rdoSendGroupScan_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each run resets both keys through ChangeSendGroup.
        ChangeSendGroup()
    End Sub

    '===================================================================================================
    '   機能：ヘルプリンク押下時のイベント
    '   引数：なし
    '   戻値：なし
    '   備考：なし
    '===================================================================================================
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Help opens through the form's HelpProvider, which SetFormStyle set up with the help
        ' folder from the parameter info.
        Call CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub

    Private Sub btnReferenceSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReferenceSet.Click
        ' The dialog receives the key's current referral licence and a help page anchor. On OK its
        ' result replaces the licence and the label is redrawn. Finally disposes the dialog
        ' whatever ShowDialog returned.
        Dim FSr As New FSelectRefer(myDeviceInfo, myEditProgramKey.ReferLicence, myParameterInfo, "/data/ABU2_addressPEdit.html#DetailAddressReffer")
        Try
            If FSr.ShowDialog = Windows.Forms.DialogResult.OK Then
                myEditProgramKey.ReferLicence = FSr.ReferData
                dispReffer()
            End If
        Finally
            FSr.Dispose()
        End Try
    End Sub

    Private Sub GUIToObject_ReferLicence(ByRef objProgramKey As CProgramKey)
        ' Uses a copy of the form's own licence. When objProgramKey is myEditProgramKey, the
        ' licence is replaced by a copy of itself rather than shared.
        objProgramKey.ReferLicence = myEditProgramKey.ReferLicence.Copy
    End Sub

    Private Sub ObjectToGUI_ReferLicence(ByRef objProgramKey As CProgramKey)
        With objProgramKey
            ' An empty UseReferLicence leaves the label with its designer text.
            If .ReferLicence.UseReferLicence <> "" Then
                dispReffer()
            End If
        End With
    End Sub

    '>>>  2019/04/25 保存ボックス件数の上限を300個に変更
    Private Function IsSmbFileSharingBoxCount() As Boolean
        ' Counts boxes with automatic format conversion on: user boxes on the device, plus address
        ' book abbreviations and program keys that are modified or registered, use Box mode and
        ' have that flag set.
        Dim BoxCount As Integer = 0
        For Each UserBox As Device.Box.CBoxInfo In myDeviceInfo.DeviceData.DeviceBox.UserBoxList
            If UserBox.IsGenFormatAutoCnv = True Then
                BoxCount += 1
            End If
        Next
        '>>> 2018/03/22 ログイン時ショートカット設定→保存ボックス　【NYCZ02UI-156】
        ''Vlan時
#If Not ICARUSPH10PLUGIN And Not PELMEDOR Then
        ' A VLAN call counts the VLAN address book. Device user boxes are counted in both cases.
        If myIsVLANCall = True Then

            For Each _Abbr As MfpData.Device.Address.CAbbr In myDeviceInfo.DeviceDataVLAN.Address.AbbrCollection
                ' Or evaluates both comparisons. Entries in any other edit state are skipped.
                If _Abbr.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Modified Or _Abbr.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    If _Abbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") = True Then
                        If _Abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv = True Then
                            BoxCount += 1
                        End If
                    End If
                End If
            Next
            For Each _Program As MfpData.Device.Address.CProgramKey In myDeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection
                If _Program.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Modified Or _Program.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    If _Program.SendConfiguration.AddressInfo.SendMode.Equals("Box") = True Then
                        If _Program.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv = True Then
                            BoxCount += 1
                        End If
                    End If
                End If
            Next
            '<<< 2018/03/22 ログイン時ショートカット設定→保存ボックス　【NYCZ02UI-156】
        Else
#End If
            '>>> 2018/03/22 ログイン時ショートカット設定→保存ボックス　【NYCZ02UI-156】
            ''Vlan以外
            For Each _Abbr As MfpData.Device.Address.CAbbr In myDeviceInfo.DeviceData.Address.AbbrCollection
                If _Abbr.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Modified Or _Abbr.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    If _Abbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") = True Then
                        If _Abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv = True Then
                            BoxCount += 1
                        End If
                    End If
                End If
            Next
            For Each _Program As MfpData.Device.Address.CProgramKey In myDeviceInfo.DeviceData.Address.ProgramKeyCollection
                If _Program.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Modified Or _Program.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    If _Program.SendConfiguration.AddressInfo.SendMode.Equals("Box") = True Then
                        If _Program.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv = True Then
                            BoxCount += 1
                        End If
                    End If
                End If
            Next
            '<<< 2018/03/22 ログイン時ショートカット設定→保存ボックス　【NYCZ02UI-156】
#If Not ICARUSPH10PLUGIN And Not PELMEDOR Then
        End If
#End If
        ' The total must stay below 300. Example: 250 user boxes and 49 flagged entries give 299
        ' and True; 300 or more gives False.
        If BoxCount < 300 Then
            Return True
        End If
        Return False
    End Function
    '<<<  2019/04/25 保存ボックス件数の上限を300個に変更

    ''' <summary>Every destination page fills the editor's page area; ChengePanelSetting shows one.</summary>
    Private Sub InitPanel()
        ' The array holds the same twelve pages that ChengePanelSetting hides before showing one.
        For Each objControl As Control In New Control() {ctlNoSetting, ctlFax, ctlSmb, ctlFtp, ctlBox, ctlEmail, _
                                                         ctlIfax, ctlGroup, ctlAbbr, ctlIpAddFax, ctlSipFax, ctlWebDav}
            SetPanelProperty(objControl)
        Next
    End Sub

    ''' <summary>
    ''' Shows the key's destination in the page of its send mode, the counterpart of
    ''' GUIToObject_AddressInfo.
    ''' </summary>
    Private Sub ObjectToGUI_AddressInfo()
        With myEditProgramKey.SendConfiguration.AddressInfo
            ' Only the page of the current mode is filled; the other pages keep whatever they held
            ' before.
            Select Case myEditProgramKey.WhatIsMySendMode()
                Case SendModeType.Fax
                    ctlFax.ObjectToGUI(.FaxMode, myEditProgramKey.FaxConfiguration.FaxCommonMode)
                Case SendModeType.Smb
                    ctlSmb.ObjectToGUI(.SmbMode)
                Case SendModeType.Ftp
                    ctlFtp.ObjectToGUI(.FtpServerMode)
                Case SendModeType.Box
                    ctlBox.ObjectToGUI(.BoxMode)
                Case SendModeType.Email
                    ' The email page gets the edited and original S/MIME settings, the key number
                    ' and the device date string.
                    ctlEmail.ObjectToGUI(.EmailMode, False, True, .SmimeSetting, myEditProgramKey.KeyNo, _
                                         myOriginalProgramKey.SendConfiguration.AddressInfo.SmimeSetting, myDevDate)
                Case SendModeType.Ifax
                    ctlIfax.ObjectToGUI(.IfaxMode, myEditProgramKey.FaxConfiguration.IfaxMode.Capability)
                Case SendModeType.GroupAbbr
                    ' The group and abbreviation pages need the device and parameter info to look
                    ' up entries, and they take the VLAN flag.
                    ctlGroup.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, myIsVLANCall)
                Case SendModeType.Abbr
#If ICARUSPH10PLUGIN Or PELMEDOR Then
                    ctlAbbr.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, _
                                        myEditProgramKey.WhatIsMySendGroup(), myEditProgramKey.WhatIsMyTargetModel())
#Else
                    ' Besides the address info, the abbreviation page takes the key's send group
                    ' and target model, and the VLAN flag in this build.
                    ctlAbbr.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, _
                                        myEditProgramKey.WhatIsMySendGroup(), myEditProgramKey.WhatIsMyTargetModel(), myIsVLANCall)
#End If
                Case SendModeType.SipFax
                    ctlSipFax.ObjectToGUI(.SipFaxMode)
                Case SendModeType.IPAddressFax
                    ctlIpAddFax.ObjectToGUI(.IPAddressFaxMode)
                Case SendModeType.WebDav
                    ctlWebDav.ObjectToGUI(.WebDavMode)
            End Select
        End With
    End Sub

    ''' <summary>Shows the message of a failed check (its resource key) and returns to the page.</summary>
    Private Sub SetFocusErrorControl(ByVal strErrorResource As String)
        ' Focus always returns to the name box, whichever field failed.
        myMessageBox.ShowErrorMsg(strErrorResource, "")
        txtName.Focus()
    End Sub

    ''' <summary>Shows who may refer to the key: a level or a group, with its number.</summary>
    Private Sub dispReffer()
        With myEditProgramKey.ReferLicence
            ' Any value other than "Group" shows the level text with ReferPossibleLevel.
            If .UseReferLicence = "Group" Then
                lblReferPermissionType.Text = CResource.GetResource("Referlicence_Name_Group", "", "") & " " & .ReferGroupNo
            Else
                lblReferPermissionType.Text = CResource.GetResource("Referlicence_Name_Level", "", "") & " " & .ReferPossibleLevel
            End If
        End With
    End Sub

#End Region

End Class

End Namespace
