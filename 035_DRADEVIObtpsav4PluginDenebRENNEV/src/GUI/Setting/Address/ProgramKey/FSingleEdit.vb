' Modal WinForms editor for one program key. When the form loads, it copies the key held in
' myEditProgramKey into the controls, and it writes the controls back into that same object before
' every check. One destination page per send mode sits in the same page area, and at most one of
' them is visible, picked by the send-mode string kept in mySendMode. Scan and communication
' settings are edited in child dialogs that work on copies of the key; their result replaces
' myEditProgramKey only when the child closes with OK. OK validates the key, may ask for the fax
' number a second time, and then closes with DialogResult.OK so the caller can read EditProgramKey
' back.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater

Namespace GUI.Setting.Address.ProgramKey
    ''' <summary>
    ''' Built with the parameter and device info only. The caller must assign EditProgramKey before
    ''' the form loads, and OriginalProgramKey before either setting dialog is opened, because both
    ''' are dereferenced without a null check.
    ''' </summary>
    Public Class FSingleEdit
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Supplies the message box title, the help folder, the send-mode and target-model display
        ''' names, and the prefix/suffix support check used by the fax page and every validation.
        ''' </summary>
        Private myParameterInfo As CParameterInfo   'パラメータクラス
        ''' <summary>
        ''' Read for page setup, the box-count limit, the device date and the program page names.
        ''' The code uses the DeviceData and DeviceDataVLAN sets, or DeviceDataB02 and
        ''' DeviceDataB02VLAN, depending on the member.
        ''' </summary>
        Private myDeviceInfo As DataObjectV71.CDevice                'メモリ読込クラス

        ''' <summary>
        ''' Working key. GUIToObject writes into this object in place, so edits remain in it even
        ''' when validation fails or the dialog is later cancelled. A setting dialog that returns OK
        ''' replaces it with a copy.
        ''' </summary>
        Private myEditProgramKey As DataObjectV71.Device.Address.CProgramKey
        ''' <summary>
        ''' Reference key. It is only read, apart from being reset by InitData. It is copied into
        ''' the setting dialogs and handed to the email page for its S/MIME comparison.
        ''' </summary>
        Private myOriginalProgramKey As DataObjectV71.Device.Address.CProgramKey
        Private mySendModeList As String()

        Private myMessageBox As Library.CMessageBox

        ''' <summary>
        ''' Label prefixes loaded once in myInit. ObjectToGUI_ScanSetting and
        ''' ObjectToGUI_CommunicationSetting append myOnMessage or myOffMessage to them.
        ''' </summary>
        Private myScanSetting As String
        Private myCommunicationSetting As String
        Private myOnMessage As String
        Private myOffMessage As String
        ''' <summary>
        ''' Send-mode string of the visible page. ObjectToGUI and ChengePanelSetting set it, and
        ''' GUIToObject_Header writes it back into the key, so the page shown and the stored mode
        ''' stay in step.
        ''' </summary>
        Private mySendMode As String
        ''' <summary>
        ''' Device date as text in the current culture's format, or the local time when the device
        ''' has no year. It is passed to every Validator call and to the email page.
        ''' </summary>
        Private myDevDate As String

        ''' <summary>
        ''' Chooses the VLAN data sets over the normal ones for page names, box counting and the
        ''' group/abbreviation pages.
        ''' </summary>
        Private myIsVLANCall As Boolean

#Region "Property"
        ''' <summary>
        ''' The caller reads this after DialogResult.OK to get the edited key; it is the same object
        ''' the form changed, unless a setting dialog replaced it.
        ''' </summary>
        Public Property EditProgramKey() As DataObjectV71.Device.Address.CProgramKey
            Get
                Return myEditProgramKey
            End Get
            Set(ByVal Value As DataObjectV71.Device.Address.CProgramKey)
                myEditProgramKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Write-only. Set it before opening the scan or communication setting dialog, because both
        ''' call Copy on it.
        ''' </summary>
        Public WriteOnly Property OriginalProgramKey() As DataObjectV71.Device.Address.CProgramKey
            Set(ByVal Value As DataObjectV71.Device.Address.CProgramKey)
                myOriginalProgramKey = Value
            End Set
        End Property

        Private myIsSSLOn As Boolean
        Public WriteOnly Property IsSSLOn() As Boolean
            Set(ByVal Value As Boolean)
                myIsSSLOn = Value
            End Set
        End Property

#End Region

#Region "Init"
        ''' <summary>
        ''' myIsVLANCall is stored before myInit runs, because InitControl calls
        ''' IsSmbFileSharingBoxCount, which branches on it.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                        ByVal _DeviceInfo As DataObjectV71.CDevice, Optional ByVal _IsVLANCall As Boolean = False)
            MyBase.New()
            InitializeComponent()
            myIsVLANCall = _IsVLANCall
            myInit(_ParameterInfo, _DeviceInfo)
        End Sub

        ''' <summary>
        ''' myParameterInfo and myDeviceInfo are stored first, because the message box, SetFormStyle
        ''' and every page's InitControl read them.
        ''' </summary>
        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV71.CDevice)

            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo

            ' Every error message from SetFocusErrorControl carries this title.
            myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

            'Init strings for Scan and Communication Setting.
            myScanSetting = Library.CResource.GetResource("ListColumn_ScanSetting", "", "")
            myCommunicationSetting = Library.CResource.GetResource("ListColumn_CommunicationSetting", "", "")
            myOnMessage = Library.CResource.GetResource("ListColumn_SettingOn", "", "")
            myOffMessage = Library.CResource.GetResource("ListColumn_SettingOff", "", "")

            'コントロールの設定を行う
            Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_600_490, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

            'Init Control
            InitControl()
            ' Runs after InitControl, so each page is configured before it is docked to fill the
            ' page area.
            InitPanel()

        End Sub

        ''' <summary>
        ''' Each destination page gets its validator definition, the shared "necessary" label and
        ''' the tooltip. Pages that depend on the device also receive its flags: prefix/suffix
        ''' support for fax, PKI mode for SMB, HDD presence for email, and security, file sharing
        ''' and the box-count limit for the box page.
        ''' </summary>
        Private Sub InitControl()
            txtName.InitControl(Define.Validater.DefAddress_ProgramKey.Name, GUI.UserComponent.PsaInputText.ControlType.TYPE_TEXT, lblName_Acs, lblNecessary, ToolTip1)
            ctlFax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FaxMode, lblNecessary _
                                , ToolTip1, False, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo), myDeviceInfo)
            ctlSmb.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.SmbMode, lblNecessary, ToolTip1, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
            ctlFtp.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode, lblNecessary, ToolTip1)
            ' IsSmbFileSharingBoxCount is evaluated once here, during construction. Boxes added
            ' while the form is open do not change the flag the box page received.
            ctlBox.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.BoxMode, ToolTip1, UserControl.FSelectList.DataType.SelectBoxFromProgram, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security _
                                , myDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork.SmbServerSetting.FileSharingSetting.IsSmbFileSharing, IsSmbFileSharingBoxCount())
            ctlEmail.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode, lblNecessary, ToolTip1 _
                                , myParameterInfo.MessageBoxTitle, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
            ctlIfax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.IfaxMode, lblNecessary, ToolTip1)
            ctlAbbr.InitControl()
            ctlGroup.InitControl()
            ctlSipFax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.SipFaxMode, lblNecessary, ToolTip1)
            ctlIpAddFax.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode, lblNecessary, ToolTip1)
            ctlWebDav.InitControl(Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.WebDavMode, lblNecessary, ToolTip1)
        End Sub

        ''' <summary>
        ''' パネルのプロパティをセット
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Private Sub SetPanelProperty(ByVal objControl As Control)
            ' Every page fills the same area and overlaps the others, so only the Visible flags
            ' set by ChengePanelSetting decide which one the user sees.
            objControl.Dock = DockStyle.Fill
        End Sub

        ''' <summary>
        ''' パネルのVisibleプロパティをセット
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="blnVisible"></param>
        ''' <remarks></remarks>
        Private Sub SetPanelVisible(ByVal objControl As Control, ByVal blnVisible As Boolean)
            objControl.Visible = blnVisible
        End Sub

#End Region

#Region "GUI - Object"

        ''' <summary>
        ''' The items in the list must expose properties named DisplayMember and ValueMember,
        ''' because the binding looks those names up on each item.
        ''' </summary>
        Private Sub SetComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        ''' <summary>
        ''' Fills the controls from myEditProgramKey and also changes that key: an empty send group
        ''' becomes "Scan", and a fax key gets communication setting turned on. It records the send
        ''' mode in mySendMode and computes myDevDate.
        ''' </summary>
        Private Sub ObjectToGUI()
            Dim objProgramKey As DataObjectV71.Device.Address.CProgramKey
            objProgramKey = myEditProgramKey

            '共通項目
            Me.txtKeyNo.Text = objProgramKey.DispKeyNo
            Me.txtName.Text = objProgramKey.Name
            ' The default is written into the key itself, so the next GUIToObject_Header writes
            ' "Scan" back as the send group.
            If objProgramKey.SendConfiguration.SendGroup = "" Then
                objProgramKey.SendConfiguration.SendGroup = "Scan"
            End If

            '送信先設定
            ObjectToGUI_AddressInfo()

            Dim st As DataObjectV71.Device.Common.CEnumDefine.SendModeType
            st = objProgramKey.WhatIsMySendMode

            ' CStr(True).ToLower gives "true", so the communication label of a fax key always
            ' reads "on", whatever the stored value was.
            If st = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax Then
                objProgramKey.EnableCommunicationSetting = CStr(True).ToLower
            End If

            '読込設定
            ObjectToGUI_ScanSetting(objProgramKey.EnableScanSetting)

            '通信設定
            ObjectToGUI_CommunicationSetting(objProgramKey.EnableCommunicationSetting)

            ' Load passes this value to ChangeSendMode, which chooses the page to show.
            mySendMode = objProgramKey.SendConfiguration.AddressInfo.SendMode

            ' Updates the permission label only when the key has a permission type; otherwise the
            ' label keeps the text it already had.
            ObjectToGUI_ReferLicence(myEditProgramKey)

            Select Case objProgramKey.SendConfiguration.AddressInfo.SendMode
                Case DataObjectV71.Device.Address.Parameter.CAddressInfo.ePageType.IPAddressFax, DataObjectV71.Device.Address.Parameter.CAddressInfo.ePageType.SipFax

                Case DataObjectV71.Device.Address.Parameter.CAddressInfo.ePageType.None

                Case Else

            End Select

            objProgramKey = Nothing

            Dim comdate As DataObjectV71.Device.Common.CCommonTime
            comdate = myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
            ' A missing or empty year falls back to the local clock. Otherwise year, month and day
            ' are converted to numbers: non-numeric text makes Convert.ToInt32 throw, and an
            ' impossible date makes the Date constructor throw.
            If IsNothing(comdate.Year) OrElse comdate.Year.Length = 0 Then
                myDevDate = Now.ToString
            Else
                myDevDate = New Date(Convert.ToInt32(comdate.Year), Convert.ToInt32(comdate.Month), Convert.ToInt32(comdate.Day)).ToString
            End If

            comdate = Nothing
        End Sub

        ''' <summary>
        ''' Builds the label text as prefix plus on or off. For example, "true" appends myOnMessage,
        ''' while "false" or an empty string appends myOffMessage.
        ''' </summary>
        Private Sub ObjectToGUI_ScanSetting(ByVal strSettingMode As String)
            Dim Status As String
            Dim ReturnValue As String = myScanSetting
            Dim TrueValue As Boolean = True
            Status = strSettingMode
            If Status = "" Then
                ReturnValue = ReturnValue & myOffMessage
            Else
                ' CBool parses the text, so "True" and "true" both count as on. Non-empty text
                ' that cannot be converted raises an exception here.
                Select Case CBool(Status)
                    Case TrueValue
                        ReturnValue = ReturnValue & myOnMessage
                    Case Else
                        ReturnValue = ReturnValue & myOffMessage
                End Select
            End If
            Me.lblScanSetting.Text = ReturnValue
        End Sub

        ''' <summary>
        ''' Uses the same on/off rule as ObjectToGUI_ScanSetting: empty text means off, and other
        ''' text goes through CBool.
        ''' </summary>
        Private Sub ObjectToGUI_CommunicationSetting(ByVal strSettingMode As String)
            Dim Status As String
            Dim ReturnValue As String = myCommunicationSetting
            Dim TrueValue As Boolean = True
            Status = strSettingMode
            If Status = "" Then
                ReturnValue = ReturnValue & myOffMessage
            Else
                Select Case CBool(Status)
                    Case TrueValue
                        ReturnValue = ReturnValue & myOnMessage
                    Case Else
                        ReturnValue = ReturnValue & myOffMessage
                End Select
            End If
            Me.lblCommunicationSetting.Text = ReturnValue
        End Sub

        ''' <summary>
        ''' Copies the name, send group and send mode, then the visible page's address data, then
        ''' the reference permission into objProgramKey. Every caller passes myEditProgramKey, so
        ''' the working key is updated in place.
        ''' </summary>
        Private Sub GUIToObject(ByRef objProgramKey As DataObjectV71.Device.Address.CProgramKey)
            '共通項目
            GUIToObject_Header(objProgramKey, Me.txtName.Text, myEditProgramKey.SendConfiguration.SendGroup, mySendMode)

            '送信先設定
            GUIToObject_AddressInfo(objProgramKey)

            '参照許可
            GUIToObject_ReferLicence(objProgramKey)

        End Sub

        ''' <summary>
        ''' The send group comes from the caller unchanged and the send mode from mySendMode. Only
        ''' the name actually comes from a control here.
        ''' </summary>
        Private Sub GUIToObject_Header(ByRef objProgramKey As DataObjectV71.Device.Address.CProgramKey _
                                    , ByVal strName As String _
                                    , ByVal strSendGroup As String _
                                    , ByVal strSendMode As String _
                                    )
            With objProgramKey
                .Name = strName
                .SendConfiguration.SendGroup = strSendGroup
                .SendConfiguration.AddressInfo.SendMode = strSendMode
            End With
        End Sub

        ''' <summary>
        ''' Chooses the page by the key's own send mode, which GUIToObject_Header has just set. A
        ''' mode with no case, such as None, leaves the address data as it was.
        ''' </summary>
        Private Sub GUIToObject_AddressInfo(ByRef objProgramKey As DataObjectV71.Device.Address.CProgramKey)
            With objProgramKey
                Dim SendMode As DataObjectV71.Device.Common.CEnumDefine.SendModeType
                SendMode = .WhatIsMySendMode
                Select Case SendMode
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax
                        ctlFax.GUIToObject(.SendConfiguration.AddressInfo.FaxMode, .FaxConfiguration.FaxCommonMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.SMB
                        ctlSmb.GUIToObject(.SendConfiguration.AddressInfo.SmbMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.FTP
                        ctlFtp.GUIToObject(.SendConfiguration.AddressInfo.FtpServerMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box
                        ctlBox.GUIToObject(.SendConfiguration.AddressInfo.BoxMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Email
                        ' The email page reports through boolSMimeData whether S/MIME data is
                        ' present; the key stores that as the text "Exist" or "NoExist".
                        Dim boolSMimeData As Boolean = False
                        ctlEmail.GUIToObject(.SendConfiguration.AddressInfo.EmailMode _
                                        , .SendConfiguration.AddressInfo.SmimeSetting, boolSMimeData)
                        If (boolSMimeData = True) Then
                            .SendConfiguration.AddressInfo.SmimeData = "Exist"
                        Else
                            .SendConfiguration.AddressInfo.SmimeData = "NoExist"
                        End If
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Ifax
                        ctlIfax.GUIToObject(.SendConfiguration.AddressInfo.IfaxMode _
                                            , .FaxConfiguration.IfaxMode.Capability)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                        'Group
                        ctlGroup.GUIToObject(.SendConfiguration.AddressInfo.GroupAbbrNo)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Abbr
                        'Dial
                        ctlAbbr.GUIToObject(.SendConfiguration.AddressInfo)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.SipFax
                        ctlSipFax.GUIToObject(.SendConfiguration.AddressInfo.SipFaxMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        ctlIpAddFax.GUIToObject(.SendConfiguration.AddressInfo.IPAddressFaxMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.WebDav
                        ctlWebDav.GUIToObject(.SendConfiguration.AddressInfo.WebDavMode)
                End Select
            End With
        End Sub
#End Region

#Region "Event"

        ''' <summary>
        ''' Writes the screen into the key, validates it, and for fax or SIP fax keys on devices
        ''' that require double entry confirms the number, before it closes the form with OK.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            Dim strErrControl As String = ""

            GUIToObject(myEditProgramKey)

            ' The box page's selection radio is passed as the text "True" or "False". The True
            ' flag marks this as the final check, while the setting-dialog buttons pass False. On
            ' failure the form stays open and the key keeps the values just written.
            If Utility.CProgramKey.Validator(myEditProgramKey, strErrControl, ctlBox.rdoSelectList_Acs.Checked.ToString, True, myDevDate, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo)) = False Then
                SetFocusErrorControl(strErrControl)
                Exit Sub
            Else
                Dim isInputTwiceMode As Boolean = False
                ' Double entry applies only when the device's fax function requires it and the
                ' send mode is exactly "SipFax" or "Fax". These are the same strings
                ' ChengePanelSetting matches.
                If myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FunctionInfo.IsInputTwiceRegistration Then
                    If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                        isInputTwiceMode = True
                    ElseIf myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                        isInputTwiceMode = True
                    End If
                End If

                If isInputTwiceMode Then
                    Dim strFaxNo As String
                    ' The number to confirm comes from the SIP fax page data for "SipFax" and from
                    ' the fax page data otherwise.
                    If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                        strFaxNo = myEditProgramKey.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    Else
                        strFaxNo = myEditProgramKey.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End If
                    Using frmFaxInput2 As New UserControl.FFaxNoInputTwice(strFaxNo, myParameterInfo, "/data/ABU2_addressEdit.html#Two ")
                        ' Cancelling the confirmation leaves this editor open with its edits
                        ' intact.
                        If frmFaxInput2.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                    End Using
                End If

                ' Setting DialogResult on a modal form closes it and returns OK to the caller.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End Sub

        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' The key must pass the non-final check before the scan dialog opens. The dialog works on
        ''' copies, and only its OK result replaces myEditProgramKey and refreshes the scan label.
        ''' </summary>
        Private Sub btnScanSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanSetting_AcsD.Click
            Dim strErrControl As String = ""

            GUIToObject(myEditProgramKey)
            If Utility.CProgramKey.Validator(myEditProgramKey, strErrControl, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo)) = False Then
                Me.SetFocusErrorControl(strErrControl)
                Exit Sub
            End If

            ' The wait cursor covers only the construction of the dialog, which receives the
            ' device and parameter info.
            Me.Cursor = Cursors.WaitCursor
            Dim frmSetting As New Detail.FScanSetting(Me, myParameterInfo, myDeviceInfo)
            Me.Cursor = Cursors.Default

            With frmSetting
                .OriginalProgramKey = myOriginalProgramKey.Copy
                .EditProgramKey = myEditProgramKey.Copy
                ' Defaults are applied to the dialog's copy of the key, not to myEditProgramKey.
                ' Cancelling the dialog therefore leaves the working key without them.
                DefaultSetting(.EditProgramKey, .OriginalProgramKey)
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Replacing the working key with a copy of the dialog's key means later edits
                    ' in this form do not touch the dialog's object.
                    myEditProgramKey = .EditProgramKey.Copy
                    ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
                End If
            End With
            ' The dialog is not wrapped in Using, so it is disposed here after it has been read.
            frmSetting.Dispose()
        End Sub

        ''' <summary>
        ''' Gives a key with no scan setting of its own a starting scan configuration: resolution,
        ''' original type, a dimension of "30" by "30" and PDF format.
        ''' </summary>
        Private Sub DefaultSetting(ByVal objEditProgramKey As DataObjectV71.Device.Address.CProgramKey, objOriginalProgramKey As DataObjectV71.Device.Address.CProgramKey)
            With objEditProgramKey
                ' Runs only when IsEntry is False and IsEnableScanSetting returns False; in every
                ' other case the scan configuration is left untouched.
                If Not .IsEntry AndAlso Not .IsEnableScanSetting() Then
                    .ScanConfiguration.Resolution.Type = "Dpi200x200"
                    .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                    .ScanConfiguration.OriginalSize.Dimension.X = "30"
                    .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                    If (.WhatIsMySendMode() = DataObjectV71.Device.Common.CEnumDefine.SendModeType.IPAddressFax) OrElse _
                        (.WhatIsMySendMode() = DataObjectV71.Device.Common.CEnumDefine.SendModeType.SipFax) Then
                        ' Every branch ends with "Pdf". Only IP-address and SIP fax keys on a
                        ' target model other than a colour one are also forced to fixed black color.
                        If .WhatIsMyTargetModel() = DataObjectV71.Device.Common.CEnumDefine.TargetModelType.Color Then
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
        ''' Same sequence as the scan button, with no defaults step: validate, open the dialog on
        ''' copies, and adopt its key only on OK.
        ''' </summary>
        Private Sub btnCommunicationSetting_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommunicationSetting_AcsD.Click
            Dim strErrControl As String = ""
            GUIToObject(myEditProgramKey)

            If Utility.CProgramKey.Validator(myEditProgramKey, strErrControl, ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate, myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo)) = False Then
                Me.SetFocusErrorControl(strErrControl)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim frmSetting As New Detail.FCommunicationSetting(Me, myParameterInfo, myDeviceInfo)
            Me.Cursor = Cursors.Default
            With frmSetting
                .OriginalProgramKey = myOriginalProgramKey.Copy
                .EditProgramKey = myEditProgramKey.Copy
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    myEditProgramKey = .EditProgramKey.Copy
                    ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)
                End If
            End With
            frmSetting.Dispose()
        End Sub

        Private Sub cmbSendMode_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub

        ''' <summary>
        ''' Order matters. ObjectToGUI sets mySendMode before ChangeSendMode uses it. The title
        ''' suffix and page name are then read from the key as ObjectToGUI left it.
        ''' </summary>
        Private Sub FSingleEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ObjectToGUI()
            ChangeSendMode(mySendMode)

            Dim strProgramKeyName As String = ""
            ' The title becomes the designer text followed by the send-mode name in brackets, for
            ' example "(Fax)".
            strProgramKeyName = myParameterInfo.GetSendModeNameProgramKey(myEditProgramKey.SendConfiguration.AddressInfo.SendMode, True)

            Select Case myEditProgramKey.SendConfiguration.AddressInfo.SendMode
                Case DataObjectV71.Device.Address.Parameter.CAddressInfo.ePageType.SipFax, DataObjectV71.Device.Address.Parameter.CAddressInfo.ePageType.IPAddressFax
                    ' SIP fax and IP-address fax keys also show the target model, separated by a
                    ' slash.
                    strProgramKeyName &= "/" & myParameterInfo.GetTargetModelName(myEditProgramKey.WhatIsMyTargetModel.ToString)
            End Select

            Me.Text = Me.Text & "(" & strProgramKeyName & ")"

            ' The page label stays empty unless both the per-page count and the key number are
            ' present and numeric.
            Me.lblPageName.Text = ""
            ' The VLAN call reads the page layout from DeviceDataB02VLAN; otherwise it reads it
            ' from DeviceDataB02. The calculation is the same in both branches.
            If myIsVLANCall Then
                If Not String.IsNullOrEmpty(myDeviceInfo.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramKeyPerPage) AndAlso _
                    Not String.IsNullOrEmpty(myEditProgramKey.KeyNo) AndAlso IsNumeric(myEditProgramKey.KeyNo) Then
                    Dim iProgramKeyNo As Integer = 0
                    Dim iPerPage As Integer = 0
                    Dim iPage As Integer = 0
                    If Integer.TryParse(myEditProgramKey.KeyNo, iProgramKeyNo) AndAlso _
                        Integer.TryParse(myDeviceInfo.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramKeyPerPage, iPerPage) AndAlso _
                        iPerPage > 0 Then

                        ' Key numbers start at 1 and pages at 0. With 10 keys per page, key 10
                        ' gives 10 Mod 10 = 0, so (10-1)\10 = 0; key 11 gives 11\10 = 1; key 5
                        ' gives 0.
                        If iProgramKeyNo Mod iPerPage = 0 Then
                            iPage = (iProgramKeyNo - 1) \ iPerPage
                        Else
                            iPage = iProgramKeyNo \ iPerPage
                        End If
                        ' ProgramPageNameList must hold an entry at index iPage; a list shorter
                        ' than the computed page makes this lookup fail.
                        Me.lblPageName.Text = Me.myDeviceInfo.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList(iPage).Name
                    End If
                End If
            Else
                If Not String.IsNullOrEmpty(myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage) AndAlso _
                    Not String.IsNullOrEmpty(myEditProgramKey.KeyNo) AndAlso IsNumeric(myEditProgramKey.KeyNo) Then
                    Dim iProgramKeyNo As Integer = 0
                    Dim iPerPage As Integer = 0
                    Dim iPage As Integer = 0
                    If Integer.TryParse(myEditProgramKey.KeyNo, iProgramKeyNo) AndAlso _
                        Integer.TryParse(myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage, iPerPage) AndAlso _
                        iPerPage > 0 Then

                        If iProgramKeyNo Mod iPerPage = 0 Then
                            iPage = (iProgramKeyNo - 1) \ iPerPage
                        Else
                            iPage = iProgramKeyNo \ iPerPage
                        End If
                        Me.lblPageName.Text = Me.myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(iPage).Name
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns True when the screen content, taken with the given group and mode, differs from
        ''' a default key of that group and mode. Only the screen copy receives the header and
        ''' address data from the controls.
        ''' </summary>
        Private Function IsDataEdited(ByVal strSendGroup As String, ByVal strSendMode As String) As Boolean
            Dim objPrgramKey As DataObjectV71.Device.Address.CProgramKey
            Dim objOldProgramKey As DataObjectV71.Device.Address.CProgramKey

            ' Both comparands start as copies, so neither myEditProgramKey nor the controls are
            ' changed by the check.
            objPrgramKey = myEditProgramKey.Copy
            objOldProgramKey = myEditProgramKey.Copy

            '共通項目
            GUIToObject_Header(objPrgramKey, Me.txtName.Text, strSendGroup, strSendMode)

            '送信先設定
            GUIToObject_AddressInfo(objPrgramKey)

            ' The old copy is reset to defaults for the device's A4 flag. Group and mode are then
            ' copied across, so those two alone never count as a difference.
            Utility.CProgramKey.SettingDefault(objOldProgramKey, myDeviceInfo.IsA4Device)

            With objPrgramKey.SendConfiguration
                objOldProgramKey.SendConfiguration.SendGroup = .SendGroup
                objOldProgramKey.SendConfiguration.AddressInfo.SendMode = .AddressInfo.SendMode
            End With

            Dim ret As Boolean = False
            ' Compares the scan flag, the communication flag and then the four configuration
            ' sections with Equals. The first mismatch makes the result True; the remaining
            ' sections are not compared.
            If Not objPrgramKey.IsEnableScanSetting.Equals(objOldProgramKey.IsEnableScanSetting) Then
                ret = True
            ElseIf Not objPrgramKey.IsEnableCommunicationSetting.Equals(objOldProgramKey.IsEnableCommunicationSetting) Then
                ret = True
            ElseIf Not objPrgramKey.JobCommonConfiguration.Equals(objOldProgramKey.JobCommonConfiguration) Then
                ret = True
            ElseIf Not objPrgramKey.ScanConfiguration.Equals(objOldProgramKey.ScanConfiguration) Then
                ret = True
            ElseIf Not objPrgramKey.SendConfiguration.Equals(objOldProgramKey.SendConfiguration) Then
                ret = True
            ElseIf Not objPrgramKey.FaxConfiguration.Equals(objOldProgramKey.FaxConfiguration) Then
                ret = True
            Else
                ret = False
            End If
            Return ret
        End Function


        ''' <summary>
        ''' Kept as the single entry point used by Load to switch pages by send mode.
        ''' </summary>
        Private Sub ChangeSendMode(ByVal strSendMode As String)
            Me.ChengePanelSetting(strSendMode)
        End Sub

        ''' <summary>
        ''' Hides all twelve pages, then shows the one matching strSendMode, and records that mode
        ''' in mySendMode.
        ''' </summary>
        Private Sub ChengePanelSetting(ByVal strSendMode As String)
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
            ' Matching is case-sensitive. "None" and an empty string both show ctlNoSetting, and
            ' any other unmatched text leaves every page hidden while still being stored in
            ' mySendMode.
            Select Case strSendMode
                Case "None"
                    SetPanelVisible(ctlNoSetting, True)
                Case "Fax"
                    SetPanelVisible(ctlFax, True)
                Case "Smb"
                    SetPanelVisible(ctlSmb, True)
                Case "Ftp"
                    SetPanelVisible(ctlFtp, True)
                Case "Box"
                    SetPanelVisible(ctlBox, True)
                Case "Email"
                    SetPanelVisible(ctlEmail, True)

                Case "Ifax"
                    SetPanelVisible(ctlIfax, True)

                Case "GroupAbbr"
                    SetPanelVisible(ctlGroup, True)

                Case "Abbr"
                    SetPanelVisible(ctlAbbr, True)

                Case ""
                    SetPanelVisible(ctlNoSetting, True)

                Case "SipFax"
                    SetPanelVisible(ctlSipFax, True)

                Case "IPAddressFax"
                    SetPanelVisible(ctlIpAddFax, True)

                Case "WebDav"
                    SetPanelVisible(ctlWebDav, True)

            End Select
            mySendMode = strSendMode
        End Sub

        ''' <summary>
        ''' Clears the send group on both keys, resets them to defaults, refreshes the address page
        ''' and the two labels, and shows the no-setting page.
        ''' </summary>
        Private Sub ChangeSendGroup()
            Dim strSendGroup As String = ""
            Dim strName As String = myEditProgramKey.Name              'Backup the entry name

            ' Both keys are given the same empty group before the reset, so the working key and
            ' the reference key stay aligned.
            myEditProgramKey.SendConfiguration.SendGroup = strSendGroup          'Change  the new send group
            myOriginalProgramKey.SendConfiguration.SendGroup = strSendGroup

            InitData()          'データ部を初期化する
            DispInitData()          'データ部の表示を初期化する
            ' Passing "None" also sets mySendMode, so the next GUIToObject_Header stores "None" as
            ' the send mode.
            ChengePanelSetting("None")
        End Sub

        ''' <summary>
        ''' Resets both keys using the device's A4 flag. The edited name, title and page label are
        ''' not touched.
        ''' </summary>
        Private Sub InitData()
            Utility.CProgramKey.SettingDefault(myEditProgramKey, myDeviceInfo.IsA4Device)

            Utility.CProgramKey.SettingDefault(myOriginalProgramKey, myDeviceInfo.IsA4Device)
        End Sub

        ''' <summary>
        ''' Redraws only the address page and the two setting labels from myEditProgramKey.
        ''' </summary>
        Private Sub DispInitData()
            ObjectToGUI_AddressInfo()
            ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
            ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)
        End Sub


        ''' <summary>
        ''' Alt+F4 is routed through the Cancel button, so closing this way yields
        ''' DialogResult.Cancel.
        ''' </summary>
        Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
            If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
                btnCancel.PerformClick()
            End If
        End Sub


        Private Sub rdoSendGroupScan_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ChangeSendGroup()
        End Sub

        Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            Library.CFormUtility.DoShowHelp(Me, HelpProvider1)
        End Sub

#End Region

        ''' <summary>
        ''' Opens the permission chooser on the current permission. Only OK stores its ReferData and
        ''' refreshes the label; the dialog is disposed by Using either way.
        ''' </summary>
        Private Sub btnReferenceSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReferenceSet.Click
            Using dlg As UserControl.FSelectRefer = New UserControl.FSelectRefer(myDeviceInfo, myEditProgramKey.ReferLicence, myParameterInfo, "/data/ABU2_addressPEdit.html#DetailAddressReffer")
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'パネル内容の反映
                    myEditProgramKey.ReferLicence = dlg.ReferData
                    dispReffer()
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Stores a copy, so objProgramKey does not share the permission object with
        ''' myEditProgramKey.
        ''' </summary>
        Private Sub GUIToObject_ReferLicence(ByRef objProgramKey As DataObjectV71.Device.Address.CProgramKey)
            objProgramKey.ReferLicence = myEditProgramKey.ReferLicence.Copy()
        End Sub

        ''' <summary>
        ''' An empty UseReferLicence skips dispReffer, so no permission text is written.
        ''' </summary>
        Private Sub ObjectToGUI_ReferLicence(ByRef objProgramKey As DataObjectV71.Device.Address.CProgramKey)
            If objProgramKey.ReferLicence.UseReferLicence <> "" Then
                dispReffer()
            End If
        End Sub


        ''' <summary>Every destination page fills the editor's page area; ChengePanelSetting shows one.</summary>
        Private Sub InitPanel()
            ' The array must list the same pages as ChengePanelSetting; a page missing here keeps
            ' the docking it has from the designer.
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
            ' Email also receives the reference key's S/MIME setting, the key number and
            ' myDevDate. Group and abbreviation pages receive the whole address info together with
            ' the VLAN flag.
            With myEditProgramKey.SendConfiguration.AddressInfo
                Select Case myEditProgramKey.WhatIsMySendMode()
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax
                        ctlFax.ObjectToGUI(.FaxMode, myEditProgramKey.FaxConfiguration.FaxCommonMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Smb
                        ctlSmb.ObjectToGUI(.SmbMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Ftp
                        ctlFtp.ObjectToGUI(.FtpServerMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box
                        ctlBox.ObjectToGUI(.BoxMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Email
                        ctlEmail.ObjectToGUI(.EmailMode, False, True, .SmimeSetting, myEditProgramKey.KeyNo, _
                                             myOriginalProgramKey.SendConfiguration.AddressInfo.SmimeSetting, myDevDate)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Ifax
                        ctlIfax.ObjectToGUI(.IfaxMode, myEditProgramKey.FaxConfiguration.IfaxMode.Capability)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                        ctlGroup.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, myIsVLANCall)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Abbr
                        ctlAbbr.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, _
                                            myEditProgramKey.WhatIsMySendGroup(), myEditProgramKey.WhatIsMyTargetModel(), myIsVLANCall)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.SipFax
                        ctlSipFax.ObjectToGUI(.SipFaxMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        ctlIpAddFax.ObjectToGUI(.IPAddressFaxMode)
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.WebDav
                        ctlWebDav.ObjectToGUI(.WebDavMode)
                End Select
            End With
        End Sub

        ''' <summary>Shows the message of a failed check (its resource key) and returns to the page.</summary>
        Private Sub SetFocusErrorControl(ByVal strErrorResource As String)
            ' The argument is a resource key for the message. Whichever control failed, focus
            ' returns to txtName.
            myMessageBox.ShowErrorMsg(strErrorResource, "")
            txtName.Focus()
        End Sub

        ''' <summary>Shows who may refer to the key: a level or a group, with its number.</summary>
        Private Sub dispReffer()
            ' Only the exact text "Group" shows the group name and number. Any other value,
            ' including an empty one, shows the level text with ReferPossibleLevel.
            With myEditProgramKey.ReferLicence
                If .UseReferLicence = "Group" Then
                    lblReferPermissionType.Text = Library.CResource.GetResource("Referlicence_Name_Group", "", "") & " " & .ReferGroupNo
                Else
                    lblReferPermissionType.Text = Library.CResource.GetResource("Referlicence_Name_Level", "", "") & " " & .ReferPossibleLevel
                End If
            End With
        End Sub

        ''' <summary>
        ''' Counts every place that uses a box with auto conversion: user boxes, abbreviation
        ''' entries and program keys. It returns True while the total is below 300.
        ''' </summary>
        Private Function IsSmbFileSharingBoxCount() As Boolean
            'ユーザBox数の取得
            Dim boxCount As Integer = 0
            ' User boxes are counted from DeviceData in both cases; only the address lists switch
            ' to the VLAN set.
            For Each Box As DataObjectV71.Device.Box.CBoxInfo In myDeviceInfo.DeviceData.DeviceBox.UserBoxList
                If Box.IsGenFormatAutoCnv Then
                    boxCount += 1
                End If
            Next

            'boxアドレス数の取得
            If myIsVLANCall Then
                ' The VLAN call counts abbreviation entries and program keys from DeviceDataVLAN.
                For Each objAbbr As DataObjectV71.Device.Address.CAbbr In myDeviceInfo.DeviceDataVLAN.Address.AbbrCollection
                    ' Only entries whose edit flag is Appended or Registered, whose send mode is "Box" and
                    ' whose box has auto conversion on are counted.
                    If (objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Or objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                       (objAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box")) AndAlso _
                       (objAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv) Then
                        boxCount += 1
                    End If
                Next

                ' Program keys follow the same three conditions as abbreviation entries.
                For Each progKey As DataObjectV71.Device.Address.CProgramKey In myDeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection
                    If (progKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Or progKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                       (progKey.SendConfiguration.AddressInfo.SendMode.Equals("Box")) AndAlso _
                       (progKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv) Then
                        boxCount += 1
                    End If
                Next
            Else
                ' Outside a VLAN call the same two lists are taken from DeviceData.
                For Each objAbbr As DataObjectV71.Device.Address.CAbbr In myDeviceInfo.DeviceData.Address.AbbrCollection
                    If (objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Or objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                       (objAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box")) AndAlso _
                       (objAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv) Then
                        boxCount += 1
                    End If
                Next

                For Each progKey As DataObjectV71.Device.Address.CProgramKey In myDeviceInfo.DeviceData.Address.ProgramKeyCollection
                    If (progKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Or progKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                       (progKey.SendConfiguration.AddressInfo.SendMode.Equals("Box")) AndAlso _
                       (progKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv) Then
                        boxCount += 1
                    End If
                Next
            End If

            ' For example, 120 boxes, 100 abbreviation entries and 79 program keys give 299, so
            ' the result is True; one more gives 300, so it is False.
            Return (boxCount < 300)
        End Function
    End Class
End Namespace
