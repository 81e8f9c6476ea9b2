' Provides the modal editor for one program key: it shows the key's send destination, name, scan
' and communication settings and referral permission, and writes the edits back when OK is
' pressed. The caller sets EditProgramKey and OriginalProgramKey before the form loads. Load then
' fills the controls from the edit key (ObjectToGUI) and shows the one destination page that
' matches the send mode. Each button first writes the controls back into the edit key
' (GUIToObject) and validates it. The detail buttons then hand copies to a sub-form and keep its
' copy only when it returns OK, and the OK button may also require the fax number to be entered a
' second time before closing.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Validater
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace GUI.Setting.Address.ProgramKey

    Partial Public Class FSingleEdit
        Inherits Form

        '****************************************************************
        ' Declaration
        '****************************************************************
#Region "Declaration"

        ''' <summary>
        ''' Supplies the message box title, help folder and device capability checks used throughout
        ''' the form.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' Device data read for fax line settings, the device clock, the program page names and the
        ''' double-entry fax rule.
        ''' </summary>
        Private myDeviceInfo As DataObjectV42.CDevice
        ''' <summary>
        ''' The key being edited; GUIToObject writes into it, and the detail forms replace it with
        ''' their own copy when they return OK.
        ''' </summary>
        Private myEditProgramKey As DataObjectV42.Device.Address.CProgramKey
        ''' <summary>
        ''' Passed, as a copy, to the detail forms, and its S/MIME setting is passed to the e-mail
        ''' page as the second setting to compare against.
        ''' </summary>
        Private myOriginalProgramKey As DataObjectV42.Device.Address.CProgramKey
        Private mySendModeList() As String
        Private myMessageBox As CMessageBox
        Private myScanSetting As String
        Private myCommunicationSetting As String
        ''' <summary>
        ''' Resource suffixes appended to the scan and communication caption resources to build the
        ''' status labels.
        ''' </summary>
        Private myOnMessage As String
        Private myOffMessage As String
        ''' <summary>
        ''' Send mode of the page currently shown; ChengePanelSetting sets it and GUIToObject writes
        ''' it back into the key.
        ''' </summary>
        Private mySendMode As String
        ''' <summary>
        ''' Device date as text (or the local time when the device has none), handed to the
        ''' validator and to the e-mail page.
        ''' </summary>
        Private myDevDate As String
        Private myIsSSLOn As Boolean

#End Region
        '****************************************************************
        ' Initilyze 
        '****************************************************************
#Region "Init"

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV42.CDevice)
            MyBase.New()

            InitializeComponent()

            ' InitializeComponent must run first because myInit configures the designer controls
            ' it creates.
            myInit(_ParameterInfo, _DeviceInfo)

        End Sub

#End Region

        '****************************************************************
        ' Properties
        '****************************************************************
#Region "Properties"

        '--edit Program Key
        Public Property EditProgramKey() As DataObjectV42.Device.Address.CProgramKey
            Get
                Return Me.myEditProgramKey
            End Get
            Set(ByVal Value As DataObjectV42.Device.Address.CProgramKey)
                Me.myEditProgramKey = Value
            End Set
        End Property

        Public WriteOnly Property OriginalProgramKey() As DataObjectV42.Device.Address.CProgramKey
            Set(ByVal Value As DataObjectV42.Device.Address.CProgramKey)
                Me.myOriginalProgramKey = Value
            End Set
        End Property

        'SSL
        Public WriteOnly Property IsSSLOn() As Boolean
            Set(ByVal Value As Boolean)
                Me.myIsSSLOn = Value
            End Set
        End Property

#End Region

        '****************************************************************
        ' Control Initialize
        '****************************************************************
#Region " Control Initialize "

        '--------------------------------------------
        ' initialize this class
        '--------------------------------------------
        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo,
                           ByVal _DeviceInfo As DataObjectV42.CDevice)
            Me.myParameterInfo = _ParameterInfo
            Me.myDeviceInfo = _DeviceInfo
            ' Resource texts are loaded once here so the status labels can be rebuilt without
            ' further lookups.
            Me.myMessageBox = New CMessageBox(Me.myParameterInfo.MessageBoxTitle)

            Me.myScanSetting = CResource.GetResource("ListColumn_ScanSetting", "", "")
            Me.myCommunicationSetting = CResource.GetResource("ListColumn_CommunicationSetting", "", "")
            Me.myOnMessage = CResource.GetResource("ListColumn_SettingOn", "", "")
            Me.myOffMessage = CResource.GetResource("ListColumn_SettingOff", "", "")

            'Form setting
            CFormUtility.SetFormStyle(Me,
                                      CFormUtility.FormSizeType.Size_600_440,
                                      Me.btnOK,
                                      Me.btnCancel,
                                      Nothing,
                                      Me.ToolTip1,
                                      Me.HelpProvider1,
                                      Me.myParameterInfo.HelpFolderPath,
                                      True,
                                      False,
                                      True)
            '--初期化
            Me.InitControl()
            ' Sets up every destination page; the one matching the key is made visible later, on
            ' Load.
            Me.InitPanel()
        End Sub

        ''' <summary>
        ''' Prepares the name box and each destination page with its field definitions, the shared
        ''' required-field label and tooltip; the second fax line option is offered only when the
        ''' device supports it.
        ''' </summary>
        Private Sub InitControl()
            Me.txtName.InitControl(DefAddress_ProgramKey.Name,
                                   DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent.PsaInputText.ControlType.Name, Me.lblName_Acs,
                                   Me.lblNecessary, Me.ToolTip1)

            '----------------------------------------
            ' If[Enable Line 2 setting] is "Receive only" hide Fax ctl 2nd.
            '----------------------------------------
            Dim faxCtl2nd As Boolean
            ' A second line that only receives cannot send, so the second-line option is turned
            ' off regardless of device support.
            If Me.myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                faxCtl2nd = False
            Else
                faxCtl2nd = Me.myParameterInfo.IsSupportFax2nd(Me.myDeviceInfo, "")
            End If

            ''--MFP
            Me.ctlFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FaxMode,
                                  Me.lblNecessary,
                                  Me.ToolTip1,
                                  faxCtl2nd,
                                  myParameterInfo.IsSupportPrefixSuffix(Me.myDeviceInfo))
            ''--PC
            Me.ctlSmb.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SmbMode,
                                  Me.lblNecessary,
                                  Me.ToolTip1)

            ''--FTP
            Me.ctlFtp.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode,
                                  Me.lblNecessary,
                                  Me.ToolTip1)

            ''--BOX
            Me.ctlBox.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.BoxMode,
                                  Me.ToolTip1,
                                  FSelectList.DataType.SelectBoxFromProgram,
                                  myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security)

            ''--EMail
            Me.ctlEmail.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode,
                                    Me.lblNecessary,
                                    Me.ToolTip1,
                                    Me.myParameterInfo.MessageBoxTitle)

            ''--Fax
            Me.ctlIfax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IfaxMode,
                                   Me.lblNecessary,
                                   Me.ToolTip1)

            ''--Abbr
            Me.ctlAbbr.InitControl()

            ''--Group
            Me.ctlGroup.InitControl()

            Me.ctlSipFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SipFaxMode,
                                  Me.lblNecessary,
                                  Me.ToolTip1)

            Me.ctlIpAddFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode,
                                         Me.lblNecessary,
                                         Me.ToolTip1)

            '20180903
            Me.ctlWebDav.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.WebDavMode,
                      Me.lblNecessary,
                      Me.ToolTip1)
        End Sub

        ''' <summary>
        ''' Makes a destination page fill its container, so every page occupies the same area and
        ''' only visibility decides which one is seen.
        ''' </summary>
        Private Sub SetPanelProperty(ByVal objControl As Control)

            With objControl
                .Dock = DockStyle.Fill
                '--終了
            End With
        End Sub

        Private Sub SetPanelVisible(ByVal objControl As Control, _
                                    ByVal blnVisible As Boolean)

            With objControl
                .Visible = blnVisible
                '--終了
            End With
        End Sub

        ''' <summary>
        ''' Binds a list to a list control; each item must expose properties named DisplayMember and
        ''' ValueMember, since those names are set as the bindings.
        ''' </summary>
        Private Sub SetComboBoxItem(ByVal target As ListControl, _
                                    ByVal itemList As ArrayList)

            With target
                .DataSource = itemList
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With
        End Sub

#End Region

        '****************************************************************
        ' Display Data 
        '****************************************************************
#Region "ObjectToGUI"

        ''' <summary>
        ''' Fills the form from the edit key and also adjusts the key itself: an empty send group
        ''' becomes "Scan", and fax keys get communication setting on. It also records the send mode
        ''' for Load and computes the device date string.
        ''' </summary>
        Private Sub ObjectToGUI()

            Dim editProgramKey As DataObjectV42.Device.Address.CProgramKey = Me.myEditProgramKey
            Me.txtKeyNo.Text = editProgramKey.DispKeyNo

            ' 2010/08/11 ライセンスFlag (INS)
            ' Ticket #38931
            Me.txtName.Text = editProgramKey.Name
            ' The send group is filled in before the address page is shown, so an empty group is
            ' displayed and later saved as "Scan".
            If editProgramKey.SendConfiguration.SendGroup = "" Then
                editProgramKey.SendConfiguration.SendGroup = "Scan"
            End If
            Me.ObjectToGUI_AddressInfo()
            ' 2010/08/11 ライセンスFlag (INS)

            '--Secure communication setting
            Dim type As CEnumDefine.SendModeType = editProgramKey.WhatIsMySendMode()
            If type = CEnumDefine.SendModeType.Fax Then
                ' CType(True, String) gives "True", so the stored value is "true"; fax keys always
                ' show communication setting as on.
                editProgramKey.EnableCommunicationSetting = CType(True, String).ToLower()
            End If

            Me.ObjectToGUI_ScanSetting(editProgramKey.EnableScanSetting)
            Me.ObjectToGUI_CommunicationSetting(editProgramKey.EnableCommunicationSetting)
            ' Load passes this value to ChangeSendMode to choose the visible destination page.
            mySendMode = editProgramKey.SendConfiguration.AddressInfo.SendMode

            Me.ObjectToGUI_ReferLicence(myEditProgramKey)
            ' Only clears the local reference; the form's edit key is unchanged.
            editProgramKey = Nothing

            Dim devDate As DataObjectV42.Device.Common.CCommonTime
            devDate = Me.myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
            ' With no device year the local time is used; otherwise Year, Month and Day must all
            ' be numeric text, or Convert.ToInt32 raises an exception. For example "2024", "3",
            ' "7" gives the date 7 March 2024 as text.
            If (IsNothing(devDate.Year)) OrElse (devDate.Year.Length = 0) Then
                Me.myDevDate = Now.ToString()
            Else
                Dim date_dev As Date = New Date(Convert.ToInt32(devDate.Year), _
                                                Convert.ToInt32(devDate.Month), _
                                                Convert.ToInt32(devDate.Day))
                Me.myDevDate = date_dev.ToString
            End If
        End Sub

        ''' <summary>
        ''' Builds the label from the scan caption plus the on or off text; empty counts as off,
        ''' while text such as "true" or "false" is converted with CType, so any other non-Boolean
        ''' text raises InvalidCastException.
        ''' </summary>
        Private Sub ObjectToGUI_ScanSetting(ByVal strSettingMode As String)
            Dim message As String = Me.myScanSetting

            If (strSettingMode = "") Then
                message = message + Me.myOffMessage
            Else
                Dim isScanSetting As Boolean = CType(strSettingMode, Boolean)

                ' The final Else is never reached, because a Boolean is either False or True.
                If isScanSetting = False Then
                    message = message + Me.myOffMessage
                ElseIf isScanSetting = True Then
                    message = message + Me.myOnMessage
                Else
                End If
            End If
            Me.lblScanSetting.Text = message

        End Sub

        ''' <summary>
        ''' Same rule as the scan label: empty is off, "true" gives the on text, "false" the off
        ''' text, and text that does not convert throws.
        ''' </summary>
        Private Sub ObjectToGUI_CommunicationSetting(ByVal strSettingMode As String)
            Dim message As String = Me.myCommunicationSetting

            If (strSettingMode = "") Then
                message = message + Me.myOffMessage
            Else
                Dim isCommunicationSetting As Boolean = CType(strSettingMode, Boolean)

                If isCommunicationSetting = False Then
                    message = message + Me.myOffMessage
                ElseIf isCommunicationSetting = True Then
                    message = message + Me.myOnMessage
                Else
                End If
            End If
            Me.lblCommunicationSetting.Text = message

        End Sub

#End Region

        '****************************************************************
        ' Save Data
        '****************************************************************
#Region "GUIToObject"

        ''' <summary>
        ''' Writes the screen back into the key in three steps: the name with the send group and the
        ''' current page's send mode, then the destination fields, then the referral permission.
        ''' </summary>
        Private Sub GUIToObject(ByRef objProgramKey As DataObjectV42.Device.Address.CProgramKey)

            '--Common
            Me.GUIToObject_Header(objProgramKey, _
                                  Me.txtName.Text, _
                                  myEditProgramKey.SendConfiguration.SendGroup, _
                                  Me.mySendMode)
            ' The header runs first, so the send mode the destination switch asks the key for is
            ' the one just written from mySendMode.
            Me.GUIToObject_AddressInfo(objProgramKey)

            Me.GUIToObject_ReferLicence(objProgramKey)
        End Sub

        Private Sub GUIToObject_Header(ByRef objProgramKey As DataObjectV42.Device.Address.CProgramKey, _
                                       ByVal strName As String, _
                                       ByVal strSendGroup As String, _
                                       ByVal strSendMode As String)

            With objProgramKey
                .Name = strName

                .SendConfiguration.SendGroup = strSendGroup
                .SendConfiguration.AddressInfo.SendMode = strSendMode

                '--終了
            End With
        End Sub
        ''' <summary>
        ''' Copies only the visible destination page into the key, chosen by the key's send mode; a
        ''' mode with no case writes no destination fields.
        ''' </summary>
        Private Sub GUIToObject_AddressInfo(ByRef objProgramKey As DataObjectV42.Device.Address.CProgramKey)

            Dim sendMode As CEnumDefine.SendModeType = objProgramKey.WhatIsMySendMode()

            Select Case sendMode

                ''--MFP
                Case CEnumDefine.SendModeType.Fax
                    Me.ctlFax.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.FaxMode, _
                                          objProgramKey.FaxConfiguration.FaxCommonMode)
                    ''--PC
                Case CEnumDefine.SendModeType.Smb
                    Me.ctlSmb.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.SmbMode)

                    ''--FTP
                Case CEnumDefine.SendModeType.Ftp
                    Me.ctlFtp.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.FtpServerMode)

                    ''--BOX
                Case CEnumDefine.SendModeType.Box
                    Me.ctlBox.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.BoxMode)

                    ''--EMail
                Case CEnumDefine.SendModeType.Email
                    ' The e-mail page receives this flag and the S/MIME setting; the key then
                    ' records "Exist" when the flag comes back True, else "NoExist".
                    Dim sMimeFlag As Boolean = False
                    Me.ctlEmail.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.EmailMode, _
                                            objProgramKey.SendConfiguration.AddressInfo.SmimeSetting, _
                                            sMimeFlag)

                    If sMimeFlag = True Then
                        objProgramKey.SendConfiguration.AddressInfo.SmimeData = "Exist"
                    Else
                        objProgramKey.SendConfiguration.AddressInfo.SmimeData = "NoExist"
                    End If

                    ''--Ifax
                Case CEnumDefine.SendModeType.Ifax
                    Me.ctlIfax.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.IfaxMode, _
                                           objProgramKey.FaxConfiguration.IfaxMode.Capability)

                    ''--Group
                Case CEnumDefine.SendModeType.GroupAbbr
                    Me.ctlGroup.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo)

                    ''--Abbr
                Case CEnumDefine.SendModeType.Abbr
                    Me.ctlAbbr.GUIToObject(objProgramKey.SendConfiguration.AddressInfo)

                    ''-- SipFax
                Case CEnumDefine.SendModeType.SipFax
                    Me.ctlSipFax.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.SipFaxMode)

                    ''-- IPAdressFaxのセット
                Case CEnumDefine.SendModeType.IPAddressFax
                    Me.ctlIpAddFax.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode)

                    ''--20180903
                Case CEnumDefine.SendModeType.WebDav
                    Me.ctlWebDav.GUIToObject(objProgramKey.SendConfiguration.AddressInfo.WebDavMode)
            End Select
        End Sub

#End Region

        '****************************************************************
        ' Form Control
        '****************************************************************
#Region "Form Control"

        ''' <summary>
        ''' Saves and validates; on failure the error is shown and the form stays open. Otherwise
        ''' fax and SIP fax keys may need the number entered twice, and cancelling that step also
        ''' keeps the form open.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

            Dim focusControlKey As String = ""

            '--Program Key → Data
            Me.GUIToObject(Me.myEditProgramKey)

            '--Validate
            If Utility.CProgramKey _
                .Validator(Me.myEditProgramKey,
                           focusControlKey,
                           Me.ctlBox.rdoSelectList_Acs.Checked.ToString,
                           True,
                           Me.myDevDate,
                           myParameterInfo.IsSupportPrefixSuffix(Me.myDeviceInfo)) = False Then
                ' Return before DialogResult is set, so the dialog is not closed and the user can
                ' correct the input.
                Me.SetFocusErrorControl(focusControlKey)
                '--終了
                Return
            End If

            '//ファクス二度入力画面に遷移するか否か
            Dim isTwice As Boolean = False
            ' Double entry applies only when the device requires it and the mode is "SipFax" or
            ' "Fax"; every other mode closes straight away.
            If myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FunctionInfo.IsInputTwiceRegistration = True Then
                If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                    isTwice = True
                ElseIf myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                    isTwice = True
                End If
            End If

            If isTwice = True Then
                Dim faxNo As String
                ' The number to confirm comes from the SIP fax fields for "SipFax", and from the
                ' ordinary fax fields otherwise.
                If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                    faxNo = myEditProgramKey.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                Else
                    faxNo = myEditProgramKey.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                End If

                '■ファクス二度入力画面呼び出し
                Using FaxTwiceForm As New FFaxNoInputTwice(faxNo, Me.myParameterInfo, "/data/ABU2_addressEdit.html#Two ")
                    ' Using disposes the confirmation form on both the Cancel return and normal
                    ' completion.
                    If FaxTwiceForm.ShowDialog() = DialogResult.Cancel Then
                        Return
                    End If
                End Using
            End If

            '入力エラーなし
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

            Me.DialogResult = DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Validates the current input, then opens the scan detail form on copies of both keys. The
        ''' edit key is replaced only when that form returns OK, so a cancelled dialog leaves the
        ''' edits unchanged.
        ''' </summary>
        Private Sub btnScanSetting_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScanSetting_AcsD.Click

            Dim focusControlKey As String = ""
            Me.GUIToObject(Me.myEditProgramKey)

            '--Validate
            If Utility.CProgramKey _
                .Validator(Me.myEditProgramKey,
                           focusControlKey,
                           Me.ctlBox.rdoSelectList_Acs.Checked.ToString,
                           False,
                           Me.myDevDate,
                           myParameterInfo.IsSupportPrefixSuffix(Me.myDeviceInfo)) = False Then
                ' The detail form is not opened while the main input is invalid.
                Me.SetFocusErrorControl(focusControlKey)
                '--終了
                Return
            End If

            ' The wait cursor covers only the construction of the detail form and is restored
            ' before the dialog is shown.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim ScanSettingForm As Detail.FScanSetting
            ScanSettingForm = New Detail.FScanSetting(Me, Me.myParameterInfo, myDeviceInfo)
            Me.Cursor = System.Windows.Forms.Cursors.Default

            With ScanSettingForm

                .OriginalProgramKey = Me.myOriginalProgramKey.Copy()
                .EditProgramKey = Me.myEditProgramKey.Copy()

                'デフォルト値
                DefaultSetting(.EditProgramKey, .OriginalProgramKey)

                Dim dlgResult As DialogResult
                dlgResult = .ShowDialog()

                If dlgResult = Windows.Forms.DialogResult.OK Then
                    Me.myEditProgramKey = .EditProgramKey.Copy()
                    ' Only the on/off label is refreshed; the other controls are left as they are.
                    Me.ObjectToGUI_ScanSetting(Me.myEditProgramKey.EnableScanSetting)
                End If
            End With

            ScanSettingForm.Dispose()
            ScanSettingForm = Nothing

        End Sub

        ''' <summary>
        ''' Fills in scan defaults for a key that is not an existing entry and has no scan settings
        ''' enabled: 200x200 dpi, text/printed photo, a 30 by 30 original size and PDF format. For
        ''' IP address fax or SIP fax keys whose target model is not PDF, color is also fixed to
        ''' black with auto color off.
        ''' </summary>
        Private Sub DefaultSetting(ByVal objEditProgramKey As DataObjectV42.Device.Address.CProgramKey, _
                                   ByVal objOriginalProgramKey As DataObjectV42.Device.Address.CProgramKey)
            With objEditProgramKey
                '--オリジナルは更新ではない場合
                If .IsEntry() = False AndAlso .IsEnableScanSetting = False Then
                    .ScanConfiguration.Resolution.Type = "Dpi200x200"
                    .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"

                    .ScanConfiguration.OriginalSize.Dimension.X = "30"
                    .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                    If (.WhatIsMySendMode() = CEnumDefine.SendModeType.IPAddressFax _
                        OrElse .WhatIsMySendMode() = CEnumDefine.SendModeType.SipFax) Then
                        '// Pdf ユニバーサル送信（全部をPhにする）も、変更する（例:FAX）場合、レジスト禁止とするため削除
                        If .WhatIsMyTargetModel() = CEnumDefine.TargetModelType.Pdf Then
                            .ScanConfiguration.FileFormat = "Pdf"
                        Else
                            ''// IP-SavePage No.124 #29868 のため追加
                            ''// IP-AddressFaxの場合、Pdfは色モードの設定が必要なため、以下の条件と同じにする。
                            .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                            .JobCommonConfiguration.ColorInfo.Mode = "Black"
                            ''//ファイル形式／Pdf
                            .ScanConfiguration.FileFormat = "Pdf"
                        End If
                    Else
                        '// Pdf(PdfとXpsはリソース[Pdf]で共通)
                        .ScanConfiguration.FileFormat = "Pdf"
                    End If
                End If
            End With


        End Sub

        ''' <summary>
        ''' Works like the scan button, but with the communication detail form and no defaults
        ''' applied first; the edit key is replaced only on OK.
        ''' </summary>
        Private Sub btnCommunicationSetting_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCommunicationSetting_AcsD.Click

            Dim focusControlKey As String = ""
            Me.GUIToObject(Me.myEditProgramKey)

            '--Validate
            If Utility.CProgramKey _
                .Validator(Me.myEditProgramKey,
                           focusControlKey,
                           Me.ctlBox.rdoSelectList_Acs.Checked.ToString,
                           False,
                           Me.myDevDate,
                           myParameterInfo.IsSupportPrefixSuffix(Me.myDeviceInfo)) = False Then
                Me.SetFocusErrorControl(focusControlKey)
                '--終了
                Return
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim communicationSettingForm As New Detail.FCommunicationSetting(Me, Me.myParameterInfo, myDeviceInfo)
            Me.Cursor = System.Windows.Forms.Cursors.Default

            With communicationSettingForm

                .OriginalProgramKey = Me.myOriginalProgramKey.Copy()
                .EditProgramKey = Me.myEditProgramKey.Copy()

                Dim dlgResult As DialogResult
                dlgResult = .ShowDialog()

                If dlgResult = Windows.Forms.DialogResult.OK Then
                    Me.myEditProgramKey = .EditProgramKey.Copy()
                    Me.ObjectToGUI_CommunicationSetting(Me.myEditProgramKey.EnableCommunicationSetting)
                End If
            End With

            communicationSettingForm.Dispose()
            communicationSettingForm = Nothing

        End Sub

#Region "SendMode"

        Private Sub cmbSendMode_Leave(ByVal sender As Object, ByVal e As EventArgs)

        End Sub

        ''' <summary>
        ''' Runs after the caller has set the keys: fills the controls, shows the page for the send
        ''' mode, appends the mode name to the title and shows the name of the page the key sits on.
        ''' </summary>
        Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

            Me.ObjectToGUI()

            ChangeSendMode(Me.mySendMode)

            ' SIP fax and IP address fax titles also name the target model, for example "Edit(mode
            ' name/model name)".
            Dim title As String = Me.myParameterInfo.GetSendModeNameProgramKey(Me.myEditProgramKey.SendConfiguration.AddressInfo.SendMode, True)

            If (Me.myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" OrElse
                Me.myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "IPAddressFax") Then

                title += "/" + Me.myParameterInfo.GetTargetModelName(Me.myEditProgramKey.WhatIsMyTargetModel().ToString())

            End If
            Me.Text = Me.Text + "(" + title + ")"

            Me.lblPageName.Text = ""

            ' The page name is looked up only when the per-page count is set and the key number is
            ' numeric.
            If ( (String.IsNullOrEmpty(Me.myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage) = False) _
               AndAlso (String.IsNullOrEmpty(Me.myEditProgramKey.KeyNo) = False) _
               AndAlso (IsNumeric(Me.myEditProgramKey.KeyNo)) ) Then

                Dim keyNo As Integer = 0
                Dim programPerPage As Integer = 0
                Dim pageNo As Integer = 0

                If ( (Integer.TryParse(Me.myEditProgramKey.KeyNo, keyNo)) _
                    AndAlso (Integer.TryParse(Me.myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage, programPerPage)) _
                    AndAlso (programPerPage > 0)) Then

                    ' Turns a 1-based key number into a 0-based page. With 10 keys per page, key
                    ' 10 gives (10 - 1) \ 10 = 0, key 11 gives 11 \ 10 = 1, and key 20 gives 19 \
                    ' 10 = 1.
                    If (keyNo Mod programPerPage = 0) Then
                        pageNo = ((keyNo - 1) \ programPerPage)
                    Else
                        pageNo = (keyNo \ programPerPage)
                    End If
                    Me.lblPageName.Text = Me.myDeviceInfo.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(pageNo).Name
                End If


            End If

        End Sub

        '--------------------------------------------------------------------------
        ' 画面が未保存がないか
        ' true :　未保存有り
        '--------------------------------------------------------------------------
        Private Function IsDataEdited(ByVal strSendGroup As String, _
                                      ByVal strSendMode As String) As Boolean

            ' Reports unsaved edits by building the key as it would be saved with the given group
            ' and mode, and comparing it section by section with a key reset to defaults that has
            ' the same group and mode.
            Dim retIsEdited As Boolean

            Dim displayProgramKey As DataObjectV42.Device.Address.CProgramKey = Me.myEditProgramKey.Copy()
            Dim defaultProgramKey As DataObjectV42.Device.Address.CProgramKey = Me.myEditProgramKey.Copy()

            Me.GUIToObject_Header(displayProgramKey, _
                                  Me.txtName.Text, _
                                  strSendGroup, _
                                  strSendMode)
            Me.GUIToObject_AddressInfo(displayProgramKey)

            '--Programの現在編集できる
            Utility.CProgramKey.SettingDefault(defaultProgramKey)
            With defaultProgramKey
                ' Group and mode are copied over so that changing only these two does not count as
                ' an edit.
                .SendConfiguration.SendGroup = displayProgramKey.SendConfiguration.SendGroup
                .SendConfiguration.AddressInfo.SendMode = displayProgramKey.SendConfiguration.AddressInfo.SendMode
                '--終了
            End With

            retIsEdited = False
            ' The first section that differs ends the checks; if none differs the result stays
            ' False.
            If displayProgramKey.IsEnableScanSetting.Equals(defaultProgramKey.IsEnableScanSetting) = False Then
                retIsEdited = True
            ElseIf displayProgramKey.IsEnableCommunicationSetting.Equals(defaultProgramKey.IsEnableCommunicationSetting) = False Then
                retIsEdited = True
            ElseIf displayProgramKey.JobCommonConfiguration.Equals(defaultProgramKey.JobCommonConfiguration) = False Then
                retIsEdited = True
            ElseIf displayProgramKey.ScanConfiguration.Equals(defaultProgramKey.ScanConfiguration) = False Then
                retIsEdited = True
            ElseIf displayProgramKey.SendConfiguration.Equals(defaultProgramKey.SendConfiguration) = False Then
                retIsEdited = True
            ElseIf displayProgramKey.FaxConfiguration.Equals(defaultProgramKey.FaxConfiguration) = False Then
                retIsEdited = True
            End If

            Return retIsEdited
        End Function

        Private Sub ChangeSendMode(ByVal strSendMode As String)
            ChengePanelSetting(strSendMode)
        End Sub

        '--------------------------------------------------------------------------
        ' パネル表示更新
        '--------------------------------------------------------------------------
        Private Sub ChengePanelSetting(ByVal strSendMode As String)
            ' Every page is hidden first, so at most one is visible afterwards; an unknown mode
            ' leaves all pages hidden.
            SetPanelVisible(Me.ctlNoSetting, False)
            SetPanelVisible(Me.ctlFax, False)
            SetPanelVisible(Me.ctlSmb, False)
            SetPanelVisible(Me.ctlFtp, False)
            SetPanelVisible(Me.ctlBox, False)
            SetPanelVisible(Me.ctlEmail, False)
            SetPanelVisible(Me.ctlIfax, False)
            SetPanelVisible(Me.ctlGroup, False)
            SetPanelVisible(Me.ctlAbbr, False)
            SetPanelVisible(Me.ctlIpAddFax, False)
            SetPanelVisible(Me.ctlSipFax, False)
            SetPanelVisible(Me.ctlWebDav, False)


            Select Case strSendMode
                ' Both "None" and an empty mode show the no-setting page.
                Case "None"
                    SetPanelVisible(Me.ctlNoSetting, True)

                Case "Email"
                    SetPanelVisible(Me.ctlEmail, True)

                Case "Ifax"
                    SetPanelVisible(Me.ctlIfax, True)

                Case "Ftp"
                    SetPanelVisible(Me.ctlFtp, True)

                Case "Smb"
                    SetPanelVisible(Me.ctlSmb, True)

                Case "Box"
                    SetPanelVisible(Me.ctlBox, True)

                ''個別宛先新規登録（FAX）
                Case "Fax"
                    SetPanelVisible(Me.ctlFax, True)

                    ''短縮
                Case "Abbr"
                    SetPanelVisible(Me.ctlAbbr, True)

                    ''グループ
                Case "GroupAbbr"
                    SetPanelVisible(Me.ctlGroup, True)

                Case ""
                    SetPanelVisible(Me.ctlNoSetting, True)

                Case "SipFax"
                    SetPanelVisible(Me.ctlSipFax, True)

                Case "IPAddressFax"
                    SetPanelVisible(Me.ctlIpAddFax, True)

                    ''--20180903
                Case "WebDav"
                    SetPanelVisible(Me.ctlWebDav, True)
            End Select

            ' Recorded so that GUIToObject saves the mode whose page is now shown.
            mySendMode = strSendMode
        End Sub

#End Region

#Region "SendGroup"

        ''' <summary>
        ''' Clears the send group on both keys, resets both to defaults, redisplays their settings
        ''' and shows the no-setting page; the name box keeps what the user typed.
        ''' </summary>
        Private Sub ChangeSendGroup()

            ''更新するキー
            Dim strName As String = ""
            Dim sendGroup As String = ""

            strName = Me.myEditProgramKey.Name

            ''設定値の初期化
            Me.myEditProgramKey.SendConfiguration.SendGroup = sendGroup
            Me.myOriginalProgramKey.SendConfiguration.SendGroup = sendGroup

            '初期化
            Me.InitData()

            ''画面表示
            Me.DispInitData()

            Me.ChengePanelSetting("None")
        End Sub

        '--------------------------------------------------------------------------
        ' データ初期化
        '--------------------------------------------------------------------------
        Private Sub InitData()

            '-- SendConfigureの初期化を行う
            ' Modify 2015/05/27 キーの初期化を省かない Start
            ' 編集モードを切り替えても内部で保持しているキーを継続して使うため
            Utility.CProgramKey.SettingDefault(Me.myEditProgramKey)  ''その為にかなるが、擬似的な更新フラグをfalse
            ' Both keys are reset, so the detail forms receive an original that matches the reset
            ' edit key.
            Utility.CProgramKey.SettingDefault(Me.myOriginalProgramKey)
            ' Modify 2015/05/27 End
        End Sub

        ''' <summary>
        ''' Refreshes the address page and both status labels from the reset edit key; the name
        ''' field is not touched.
        ''' </summary>
        Private Sub DispInitData()

            '--Header
            ' Modify 2015/05/27 モード変更時のみ
            ' 編集モードを切り替えた際、入力した親展キー名を維持するため

            ''--AddressInfo
            Me.ObjectToGUI_AddressInfo()

            ''--Scan Setting
            Me.ObjectToGUI_ScanSetting(Me.myEditProgramKey.EnableScanSetting)

            ''--CommunicationSetting
            Me.ObjectToGUI_CommunicationSetting(Me.myEditProgramKey.EnableCommunicationSetting)
            '-- Modify end
        End Sub

#End Region


#End Region

        Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

            ' Alt+F4 goes through the Cancel button, so closing this way returns
            ' DialogResult.Cancel.
            If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
                Me.btnCancel.PerformClick()
            End If

        End Sub

        Private Sub rdoSendGroupScan_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

            Me.ChangeSendGroup()

        End Sub

        Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
        End Sub

        Private Sub btnReferenceSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReferenceSet.Click

            ' The referral dialog starts from the key's current permission and is disposed in
            ' Finally even if showing it fails.
            Dim selectReferForm As New FSelectRefer(Me.myDeviceInfo, Me.myEditProgramKey.ReferLicence, Me.myParameterInfo, "/data/ABU2_addressPEdit.html#DetailAddressReffer")

            Try
                With selectReferForm
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The edit key takes the dialog's data only on OK, and the label is
                        ' redrawn to match.
                        Me.myEditProgramKey.ReferLicence = selectReferForm.ReferData
                        Me.dispReffer()
                    End If
                End With
            Finally
                selectReferForm.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' The referral permission is stored as a copy of the edit key's own value.
        ''' </summary>
        Private Sub GUIToObject_ReferLicence(ByRef objProgramKey As DataObjectV42.Device.Address.CProgramKey)
            '--GUIToObject
            objProgramKey.ReferLicence = Me.myEditProgramKey.ReferLicence.Copy()
        End Sub

        Private Sub ObjectToGUI_ReferLicence(ByRef objProgramKey As DataObjectV42.Device.Address.CProgramKey)

            Dim strReferPermission As String = ""

            ' An empty setting leaves the permission label as the designer text.
            If objProgramKey.ReferLicence.UseReferLicence = "" Then
                Exit Sub
            End If

            Me.dispReffer()
        End Sub

        ''' <summary>Every destination page fills the editor's page area; ChengePanelSetting shows one.</summary>
        Private Sub InitPanel()
            ' All twelve destination pages, including the no-setting page, get the same docking.
            For Each objControl As Control In New Control() {Me.ctlNoSetting, Me.ctlFax, Me.ctlSmb, Me.ctlFtp, Me.ctlBox, Me.ctlEmail, _
                                                             Me.ctlIfax, Me.ctlGroup, Me.ctlAbbr, Me.ctlIpAddFax, Me.ctlSipFax, Me.ctlWebDav}
                SetPanelProperty(objControl)
            Next
        End Sub

        ''' <summary>
        ''' Shows the key's destination in the page of its send mode, the counterpart of
        ''' GUIToObject_AddressInfo.
        ''' </summary>
        Private Sub ObjectToGUI_AddressInfo()
            Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey = Me.myEditProgramKey
            With objProgramKey.SendConfiguration.AddressInfo
                ' A send mode with no case leaves every page unfilled.
                Select Case objProgramKey.WhatIsMySendMode()
                    Case CEnumDefine.SendModeType.Fax
                        Me.ctlFax.ObjectToGUI(.FaxMode, objProgramKey.FaxConfiguration.FaxCommonMode)
                    Case CEnumDefine.SendModeType.Smb
                        Me.ctlSmb.ObjectToGUI(.SmbMode)
                    Case CEnumDefine.SendModeType.Ftp
                        Me.ctlFtp.ObjectToGUI(.FtpServerMode)
                    Case CEnumDefine.SendModeType.Box
                        Me.ctlBox.ObjectToGUI(.BoxMode)
                    Case CEnumDefine.SendModeType.Email
                        ' The e-mail page also gets the key number, the original key's S/MIME
                        ' setting and the device date alongside the current settings.
                        Me.ctlEmail.ObjectToGUI(.EmailMode, False, True, .SmimeSetting, objProgramKey.KeyNo, _
                                                Me.myOriginalProgramKey.SendConfiguration.AddressInfo.SmimeSetting, Me.myDevDate)
                    Case CEnumDefine.SendModeType.Ifax
                        Me.ctlIfax.ObjectToGUI(.IfaxMode, objProgramKey.FaxConfiguration.IfaxMode.Capability)
                    Case CEnumDefine.SendModeType.GroupAbbr
                        Me.ctlGroup.ObjectToGUI(objProgramKey.SendConfiguration.AddressInfo, Me.myParameterInfo, Me.myDeviceInfo)
                    Case CEnumDefine.SendModeType.Abbr
                        Me.ctlAbbr.ObjectToGUI(objProgramKey.SendConfiguration.AddressInfo, Me.myParameterInfo, Me.myDeviceInfo, _
                                               objProgramKey.WhatIsMySendGroup(), objProgramKey.WhatIsMyTargetModel())
                    Case CEnumDefine.SendModeType.SipFax
                        Me.ctlSipFax.ObjectToGUI(.SipFaxMode)
                    Case CEnumDefine.SendModeType.IPAddressFax
                        Me.ctlIpAddFax.ObjectToGUI(.IPAddressFaxMode)
                    Case CEnumDefine.SendModeType.WebDav
                        Me.ctlWebDav.ObjectToGUI(.WebDavMode)
                End Select
            End With
        End Sub

        ''' <summary>Shows the message of a failed check (its resource key) and returns to the page.</summary>
        Private Sub SetFocusErrorControl(ByVal strErrorResource As String)
            ' Whatever the failed field, focus always returns to the name box.
            Me.myMessageBox.ShowErrorMsg(strErrorResource, "")
            Me.txtName.Focus()
        End Sub

        ''' <summary>Shows who may refer to the key: a level or a group, with its number.</summary>
        Private Sub dispReffer()
            With Me.myEditProgramKey.ReferLicence
                ' Only the exact value "Group" shows the group number; any other value, including
                ' empty, shows the level.
                If .UseReferLicence = "Group" Then
                    Me.lblReferPermissionType.Text = CResource.GetResource("Referlicence_Name_Group", "", "") & " " & .ReferGroupNo
                Else
                    Me.lblReferPermissionType.Text = CResource.GetResource("Referlicence_Name_Level", "", "") & " " & .ReferPossibleLevel
                End If
            End With
        End Sub

    End Class

End Namespace
