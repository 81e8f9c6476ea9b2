' Implements a modal dialog for editing one program key. The constructor stores the device and
' parameter info, loads the On/Off label texts, styles the form and sets up one sub-control per
' send mode. Before the form is shown, the caller must set EditProgramKey and OriginalProgramKey.
' On Load, the edit key is written into the controls and only the panel for its send mode is made
' visible. The OK, scan-setting and communication-setting buttons all copy the controls back into
' myEditProgramKey and run Utility.CProgramKey.Validator first. OK then closes the form; the two
' detail buttons open sub-dialogs on Copy results and take the returned key back on OK.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.PSLibrary.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Address.Parameter.Abbr
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device

Namespace GUI.Setting.Address.ProgramKey

    ''' <summary>
    ''' プログラムキー単一編集フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class FSingleEdit
        Inherits System.Windows.Forms.Form

#Region " Member Valiable "

        ''' <summary>
        ''' Supplies the message box title, help folder path, the fax second-line check and send
        ''' mode display names, and is handed on to every detail dialog.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        Private myDeviceInfo As CDevice
        ''' <summary>
        ''' Working key that the controls read from and write to. The detail dialogs replace it with
        ''' a Copy of their result, so after OK the caller should read it back through
        ''' EditProgramKey rather than keep the instance it passed in.
        ''' </summary>
        Private myEditProgramKey As CProgramKey
        ''' <summary>
        ''' Settable only through the write-only property. The scan and communication buttons call
        ''' Copy on it, so it must be set before either button is pressed.
        ''' </summary>
        Private myOriginalProgramKey As CProgramKey

        Private mySendModeList As String()
        Private myMessageBox As CMessageBox

        ''' <summary>
        ''' These four resource texts are loaded once in myInit. Each setting label is built as
        ''' prefix plus suffix, e.g. myScanSetting followed by myOnMessage.
        ''' </summary>
        Private myScanSetting As String
        Private myCommunicationSetting As String
        Private myOnMessage As String
        Private myOffMessage As String

        ''' <summary>
        ''' Send mode string that GUIToObject_Header writes back into AddressInfo.SendMode. It is
        ''' taken from the key in ObjectToGUI and then overwritten by ChengePanelSetting, so the
        ''' last panel shown decides the mode that is saved.
        ''' </summary>
        Private mySendMode As String
        ''' <summary>
        ''' Device date as DateTime.ToString text, or the local current time when the device has no
        ''' year. It is passed to every Validator call.
        ''' </summary>
        Private myDevDate As String
        Private myIsSSLOn As Boolean
#End Region

#Region " Constructor "

        ''' <summary>
        ''' InitializeComponent must run before myInit, because myInit and the InitControl calls
        ''' touch designer controls such as btnOK, txtName and the ctl panels. The key itself is not
        ''' needed yet; it is displayed on Load.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _DeviceInfo As CDevice)

            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit(_ParameterInfo, _DeviceInfo)

        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' Set by the caller before ShowDialog and read after DialogResult.OK. The getter may
        ''' return a different instance than the one set, because the detail dialogs reassign the
        ''' field.
        ''' </summary>
        Public Property EditProgramKey() As CProgramKey
            Get
                Return Me.myEditProgramKey
            End Get
            Set(ByVal Value As CProgramKey)
                Me.myEditProgramKey = Value
            End Set
        End Property

        Public WriteOnly Property OriginalProgramKey() As CProgramKey
            Set(ByVal Value As CProgramKey)
                Me.myOriginalProgramKey = Value
            End Set
        End Property

        Public WriteOnly Property IsSSLOn() As Boolean
            Set(ByVal Value As Boolean)
                Me.myIsSSLOn = Value
            End Set
        End Property
#End Region

#Region " My Methods "

#Region "初期化処理"
        ''' <summary>
        ''' フォームの初期化を行います。
        ''' </summary>
        ''' <param name="_ParameterInfo">端末機器情報格納クラス</param>
        ''' <remarks></remarks>
        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, _
                           ByVal _DeviceInfo As CDevice)

            ' Both info fields must be set before InitControl runs, because InitControl reads
            ' device settings and asks myParameterInfo about fax support.
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            myMessageBox = New CMessageBox(Me.myParameterInfo.MessageBoxTitle)

            ' The empty second and third arguments are passed as they stand; the results serve as
            ' label prefixes (scan, communication) and suffixes (On, Off).
            myScanSetting = CResource.GetResource("ListColumn_ScanSetting", "", "")
            myCommunicationSetting = CResource.GetResource("ListColumn_CommunicationSetting", "", "")
            myOnMessage = CResource.GetResource("ListColumn_SettingOn", "", "")
            myOffMessage = CResource.GetResource("ListColumn_SettingOff", "", "")


            ' フォーム初期化
            CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, Me.btnOK, Me.btnCancel, Nothing, _
                                 Me.ToolTip1, Me.HelpProvider1, Me.myParameterInfo.HelpFolderPath, True, False, True)

            ' 各コントロール初期化
            Me.InitControl()

            ' 各パネル初期化
            Me.InitPanel()

        End Sub


        ''' <summary>
        ''' 各コントロール初期化
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitControl()

            ' 共通（ヘッダ部）
            Me.txtName.InitControl(DefAddress_ProgramKey.Name, 0, Me.lblName_Acs, Me.lblNecessary, Me.ToolTip1)

            Dim FaxCapability As Boolean
            If myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                FaxCapability = False
            Else
                FaxCapability = myParameterInfo.IsSupportFax2nd(myDeviceInfo, "")
            End If

            Me.ctlFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FaxMode, Me.lblNecessary, Me.ToolTip1, FaxCapability)
            Me.ctlSmb.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SmbMode, Me.lblNecessary, Me.ToolTip1)
            Me.ctlFtp.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode, Me.lblNecessary, Me.ToolTip1)



            ' The box panel receives the SelectBoxFromProgram list type and the device security
            ' settings. The email panel receives the message box title and whether the HDD option
            ' is installed.
            Me.ctlBox.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.BoxMode, Me.ToolTip1, FSelectList.DataType.SelectBoxFromProgram, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security)
            Me.ctlEmail.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.EmailMode, Me.lblNecessary, Me.ToolTip1, myParameterInfo.MessageBoxTitle, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
            Me.ctlIfax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IfaxMode, Me.lblNecessary, Me.ToolTip1)

            ' The abbreviation and group panels take no label, tooltip or device arguments.
            Me.ctlAbbr.InitControl()
            Me.ctlGroup.InitControl()

            Me.ctlSipFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.SipFaxMode, Me.lblNecessary, Me.ToolTip1)
            Me.ctlIpAddFax.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode, Me.lblNecessary, Me.ToolTip1)
            Me.ctlWebDav.InitControl(DefAddress_Abbr.SendConfiguration.AddressInfo.WebDavMode, Me.lblNecessary, Me.ToolTip1)

        End Sub

        Private Sub SetPanelProperty(ByVal objControl As Control)
            With objControl
                .Dock = DockStyle.Fill
            End With
        End Sub

        ''' <summary>
        ''' Panel switching never toggles a single panel: ChengePanelSetting hides all of them
        ''' through this helper and then shows exactly one.
        ''' </summary>
        Private Sub SetPanelVisible(ByVal objControl As Control, ByVal blnVisible As Boolean)
            With objControl
                .Visible = blnVisible
            End With
        End Sub

        ''' <summary>
        ''' Binds by the property names "DisplayMember" and "ValueMember", so every element of
        ''' itemList must expose properties with those names.
        ''' </summary>
        Private Sub SetComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            With target
                .DataSource = itemList
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With
        End Sub


#End Region

#Region "オブジェクトからコントロールへのデータ出力"

        ''' <summary>
        ''' オブジェクトクラスからコントロールにデータを設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ObjectToGUI()

            ' Fills the controls from the edit key and also changes the key: an empty SendGroup
            ' becomes "Scan", and Fax mode forces communication setting on. These values are saved
            ' even if the user edits nothing. The order matters, because mySendMode is captured
            ' here and FSingleEdit_Load uses it right after.
            With Me.myEditProgramKey
                ' ヘッダ
                Me.txtKeyNo.Text = .DispKeyNo
                Me.txtName.Text = .Name
                ' The default is written into the key itself, not only into a control, so
                ' GUIToObject later saves "Scan" back.
                If .SendConfiguration.SendGroup = "" Then
                    ' xxxxxの場合、取込項目にて送信グループを出力しない為
                    .SendConfiguration.SendGroup = "Scan"
                End If

                ' コントロール設定値出力(登録先情報)
                ObjectToGUI_AddressInfo()

                ' コミュニケーション設定必須
                If .WhatIsMySendMode = CEnumDefine.SendModeType.Fax Then
                    ' CStr(True) gives "True", and lowercasing gives "true". This is set before
                    ' ObjectToGUI_CommunicationSetting runs, so the label shows On for every Fax
                    ' key.
                    .EnableCommunicationSetting = CStr(True).ToLower
                End If

                ' スキャン設定設定

                ObjectToGUI_ScanSetting(.EnableScanSetting)

                ' コミュニケーション設定
                ObjectToGUI_CommunicationSetting(.EnableCommunicationSetting)

                ' This captured mode decides which panel FSingleEdit_Load shows through
                ' ChangeSendMode.
                mySendMode = .SendConfiguration.AddressInfo.SendMode

                ObjectToGUI_ReferLicence(myEditProgramKey)

                Select Case .SendConfiguration.AddressInfo.SendMode
                    Case "IPAddressFax", _
                        "SipFax", _
                        "None"
                    Case Else

                End Select

            End With

            ' Reads DeviceDataB02, not DeviceData. If Year is Nothing or empty, the local current
            ' time is used. Otherwise Convert.ToInt32 throws on non-numeric text and the DateTime
            ' constructor throws on an impossible date such as month 13. The resulting text
            ' depends on the current culture.
            With Me.myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
                If IsNothing(.Year) OrElse .Year.Length = 0 Then
                    Me.myDevDate = Now.ToString
                Else
                    Me.myDevDate = New DateTime(Convert.ToInt32(.Year), Convert.ToInt32(.Month), Convert.ToInt32(.Day)).ToString
                End If
            End With

        End Sub


        ''' <summary>
        ''' スキャン設定をコントロールに出力します。
        ''' </summary>
        ''' <param name="strSettingMode"></param>
        ''' <remarks></remarks>
        Private Sub ObjectToGUI_ScanSetting(ByVal strSettingMode As String)

            Dim blnUseUpdateSetting As Boolean = True
            Dim strSetting As String

            ' An empty mode gives prefix plus Off. Otherwise CBool decides: "true" or "True" gives
            ' On, "false" gives Off, numeric text like "0" gives Off and "1" gives On. Any other
            ' text throws InvalidCastException.
            strSetting = myScanSetting

            If strSettingMode = "" Then
                strSetting &= myOffMessage
            Else
                Select Case CBool(strSettingMode)
                    Case True
                        strSetting &= myOnMessage

                    Case False
                        strSetting &= myOffMessage

                End Select
            End If

            Me.lblScanSetting.Text = strSetting

        End Sub

        ''' <summary>
        ''' コミュニケーション設定をコントロールに出力します。
        ''' </summary>
        ''' <param name="strSettingMode"></param>
        ''' <remarks></remarks>
        Private Sub ObjectToGUI_CommunicationSetting(ByVal strSettingMode As String)

            Dim blnUseUpdateSetting As Boolean = True
            Dim strSetting As String

            ' Same rule as the scan label. For example, the "true" forced for Fax keys in
            ' ObjectToGUI shows as myCommunicationSetting followed by myOnMessage.
            strSetting = myCommunicationSetting

            If strSettingMode = "" Then
                strSetting &= myOffMessage
            Else
                Select Case CBool(strSettingMode)
                    Case True
                        strSetting &= myOnMessage

                    Case False
                        strSetting &= myOffMessage

                End Select
            End If

            Me.lblCommunicationSetting.Text = strSetting

        End Sub

#End Region

#Region "コントロールからオブジェクトクラスへのデータ取り込み"

        ''' <summary>
        ''' コントロールの値をオブジェクトクラスに格納します。
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Private Sub GUIToObject(ByRef objProgramKey As CProgramKey)

            '共通項目格納処理
            GUIToObject_Header(objProgramKey, Me.txtName.Text, myEditProgramKey.SendConfiguration.SendGroup, mySendMode)

            '登録先情報格納処理
            GUIToObject_AddressInfo(objProgramKey)

            ' 参照許可情報
            GUIToObject_ReferLicence(objProgramKey)

        End Sub

        ''' <summary>
        ''' Writes the header fields into the given key. GUIToObject passes the edit key's own
        ''' SendGroup, so the group is left unchanged there. IsDataEdited calls this on a copy so
        ''' that the live key is not touched.
        ''' </summary>
        Private Sub GUIToObject_Header(ByRef objProgramKey As CProgramKey, _
                                       ByVal strName As String, _
                                       ByVal strSendGroup As String, _
                                       ByVal strSendMode As String)

            With objProgramKey
                .Name = strName

                '送信項目一覧でグループ選択した時の値を保持する
                .SendConfiguration.SendGroup = strSendGroup

                .SendConfiguration.AddressInfo.SendMode = strSendMode

            End With

        End Sub

        ''' <summary>
        ''' 登録先情報をオブジェクトクラスに格納します。
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Private Sub GUIToObject_AddressInfo(ByRef objProgramKey As CProgramKey)

            ' Only the sub-control for the mode reported by WhatIsMySendMode writes into the key.
            ' The other mode sections keep their previous values, and a mode without a Case, such
            ' as None, writes nothing.
            Dim blnSmimeExist As Boolean

            With objProgramKey
                Select Case .WhatIsMySendMode
                    Case CEnumDefine.SendModeType.Fax
                        ' The fax panel fills both the address fax mode and the shared
                        ' FaxConfiguration.FaxCommonMode.
                        Me.ctlFax.GUIToObject(.SendConfiguration.AddressInfo.FaxMode, .FaxConfiguration.FaxCommonMode)

                    Case CEnumDefine.SendModeType.Smb
                        Me.ctlSmb.GUIToObject(.SendConfiguration.AddressInfo.SmbMode)

                    Case CEnumDefine.SendModeType.Ftp
                        Me.ctlFtp.GUIToObject(.SendConfiguration.AddressInfo.FtpServerMode)

                    Case CEnumDefine.SendModeType.Box
                        Me.ctlBox.GUIToObject(.SendConfiguration.AddressInfo.BoxMode)

                    Case CEnumDefine.SendModeType.Email
                        ' The flag is reset before the call. After the call, "Exist" is stored
                        ' when it is True and "NoExist" when it is False.
                        blnSmimeExist = False
                        Me.ctlEmail.GUIToObject(.SendConfiguration.AddressInfo.EmailMode, .SendConfiguration.AddressInfo.SmimeSetting, blnSmimeExist)
                        If blnSmimeExist Then
                            .SendConfiguration.AddressInfo.SmimeData = "Exist"
                        Else
                            .SendConfiguration.AddressInfo.SmimeData = "NoExist"
                        End If

                    Case CEnumDefine.SendModeType.Ifax
                        ' Internet fax also writes its capability into FaxConfiguration, not just
                        ' into the address info.
                        Me.ctlIfax.GUIToObject(.SendConfiguration.AddressInfo.IfaxMode, .FaxConfiguration.IfaxMode.Capability)

                    Case CEnumDefine.SendModeType.GroupAbbr
                        Me.ctlGroup.GUIToObject(.SendConfiguration.AddressInfo.GroupAbbrNo)

                    Case CEnumDefine.SendModeType.Abbr
                        ' The abbreviation panel receives the whole AddressInfo rather than a
                        ' single mode object.
                        Me.ctlAbbr.GUIToObject(.SendConfiguration.AddressInfo)

                    Case CEnumDefine.SendModeType.SipFax
                        Me.ctlSipFax.GUIToObject(.SendConfiguration.AddressInfo.SipFaxMode)

                    Case CEnumDefine.SendModeType.IPAddressFax
                        Me.ctlIpAddFax.GUIToObject(.SendConfiguration.AddressInfo.IPAddressFaxMode)

                    Case CEnumDefine.SendModeType.WebDav
                        Me.ctlWebDav.GUIToObject(.SendConfiguration.AddressInfo.WebDavMode)

                End Select
            End With

        End Sub

#End Region

#Region " Event Process "

        ''' <summary>
        ''' OKボタン押された時、Validation Method 呼び出して、入力判断する
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
            ' Gathers the controls into the key, validates it and then asks for double entry of
            ' the fax number when needed. The form closes only when validation passes and the
            ' double-entry dialog is not cancelled.
            Dim errorFocus As String = ""

            ' The edit key is updated here even when validation fails and the dialog stays open.
            GUIToObject(myEditProgramKey)

            ' The box panel's select-list radio state is passed as the text "True" or "False". The
            ' fourth argument is True only here; both detail buttons pass False. On failure, the
            ' control named by errorFocus gets the focus and the form stays open.
            If Utility.CProgramKey.Validator(myEditProgramKey, errorFocus, Me.ctlBox.rdoSelectList_Acs.Checked.ToString, True, myDevDate) = False Then
                SetFocusErrorControl(errorFocus)
                Return
            End If


            Dim blnInputTwice As Boolean = False


            ' Double entry happens only if the device's fax function info requires it and the mode
            ' is "SipFax" or "Fax". For example, an "Ifax" key skips the check even when the flag
            ' is set.
            If myDeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FunctionInfo.IsInputTwiceRegistration Then
                If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                    blnInputTwice = True
                ElseIf myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "Fax" Then
                    blnInputTwice = True

                End If
            End If

            If blnInputTwice Then
                '二度入力
                Dim number As String
                Dim dlg As FFaxNoInputTwice

                ' The number to re-enter comes from the SIP fax section for "SipFax" and from the
                ' fax section otherwise, matching the two modes allowed above.
                If myEditProgramKey.SendConfiguration.AddressInfo.SendMode = "SipFax" Then
                    number = myEditProgramKey.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                Else
                    number = myEditProgramKey.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                End If

                dlg = New FFaxNoInputTwice(number, Me.myParameterInfo, "/data/ABU2_addressEdit.html#Two ")
                ' Dispose in Finally runs even if ShowDialog throws.
                Try
                    ' Cancel returns without setting DialogResult, so the edit form stays open and
                    ' the user can correct the number. Any other result continues.
                    If dlg.ShowDialog() = DialogResult.Cancel Then
                        Return
                    End If
                Finally
                    dlg.Dispose()
                End Try
            End If

            ' Setting DialogResult on a modal form closes it, and the caller sees OK.
            Me.DialogResult = DialogResult.OK

        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.DialogResult = DialogResult.Cancel

        End Sub

        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>2.2</remarks>
        Private Sub btnScanSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScanSetting_AcsD.Click

            ' Uses the same gather-and-validate step as OK but passes False as the fourth
            ' argument. If validation fails, the scan dialog does not open.
            Dim errorFocus As String = ""
            GUIToObject(Me.myEditProgramKey)

            If Utility.CProgramKey.Validator(Me.myEditProgramKey, errorFocus, Me.ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate) = False Then
                SetFocusErrorControl(errorFocus)
                Return
            End If

            ' The wait cursor covers only the construction of the detail dialog.
            Cursor = Cursors.WaitCursor

            Dim dlg As New Detail.FScanSetting(Me, myParameterInfo, myDeviceInfo)

            Cursor = Cursors.Default

            With dlg
                ' The dialog works on Copy results of both keys. DefaultSetting seeds the dialog's
                ' edit key before it is shown, so the seeded values reach this form only if the
                ' user presses OK.
                .OriginalProgramKey = myOriginalProgramKey.Copy
                ' プログラムキーオブジェクトを共有しないよう、コピーして渡す
                .EditProgramKey = myEditProgramKey.Copy

                DefaultSetting(.EditProgramKey, .OriginalProgramKey)

                ' On OK, the field is replaced by a Copy of the dialog's key and only the scan
                ' label is refreshed. On Cancel, the key keeps what GUIToObject wrote.
                If .ShowDialog() = DialogResult.OK Then
                    myEditProgramKey = .EditProgramKey.Copy
                    ObjectToGUI_ScanSetting(myEditProgramKey.EnableScanSetting)
                End If
            End With

            dlg.Dispose()
            dlg = Nothing

        End Sub

        ''' <summary>
        ''' Seeds scan defaults only for a key where both IsEntry and IsEnableScanSetting are false;
        ''' any other key is left as is. For example, a Fax key gets Dpi200x200, AllPage, TextPhoto
        ''' and Pdf, while an Email key gets Text instead of TextPhoto.
        ''' </summary>
        Private Sub DefaultSetting(ByVal objEditProgramKey As CProgramKey, ByVal objOriginalProgramKey As CProgramKey)
            With objEditProgramKey
                If Not .IsEntry AndAlso Not .IsEnableScanSetting Then
                    ' 解像度
                    .ScanConfiguration.Resolution.Type = "Dpi200x200"

                    ' 読取ページ設定
                    .ScanConfiguration.OutputPageMode = "AllPage"

                    ' 画像種類
                    Select Case CInt(.WhatIsMySendMode)
                        ' The four fax-type modes get "TextPhoto"; every other mode gets "Text".
                        Case CInt(CEnumDefine.SendModeType.Fax), _
                             CInt(CEnumDefine.SendModeType.Ifax), _
                             CInt(CEnumDefine.SendModeType.SipFax), _
                             CInt(CEnumDefine.SendModeType.IPAddressFax)
                            .ScanConfiguration.OriginalImage.Type = "TextPhoto"

                        Case Else
                            .ScanConfiguration.OriginalImage.Type = "Text"

                    End Select

                    ' 原本サイズ
                    .ScanConfiguration.OriginalSize.Dimension.X = "30"
                    .ScanConfiguration.OriginalSize.Dimension.Y = "30"

                    ' For IPAddressFax and SipFax on models other than a colour one, colour
                    ' is also fixed to Black with auto colour off. Every branch ends with Pdf.
                    If .WhatIsMySendMode = CEnumDefine.SendModeType.IPAddressFax OrElse .WhatIsMySendMode = CEnumDefine.SendModeType.SipFax Then
                        If .WhatIsMyTargetModel = CEnumDefine.TargetModelType.Color Then
                            .ScanConfiguration.FileFormat = "Pdf"
                        Else
                            ' カラー
                            .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                            .JobCommonConfiguration.ColorInfo.Mode = "Black"

                            ' ファイル形式
                            .ScanConfiguration.FileFormat = "Pdf"
                        End If
                    Else
                        ' ファイル形式
                        .ScanConfiguration.FileFormat = "Pdf"
                    End If
                End If
            End With
        End Sub

        ''' <summary>
        ''' コミュニケーション設定
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>2.3,2.4</remarks>
        Private Sub btnCommunicationSetting_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommunicationSetting_AcsD.Click

            ' Follows the same flow as the scan button, but no defaults are applied before the
            ' communication dialog is shown.
            Dim errorFocus As String = ""

            GUIToObject(Me.myEditProgramKey)

            If Utility.CProgramKey.Validator(Me.myEditProgramKey, errorFocus, Me.ctlBox.rdoSelectList_Acs.Checked.ToString, False, myDevDate) = False Then
                SetFocusErrorControl(errorFocus)
                Return
            End If

            Cursor = Cursors.WaitCursor

            Dim dlg As New Detail.FCommunicationSetting(Me, myParameterInfo, myDeviceInfo)

            Cursor = Cursors.Default

            With dlg
                .OriginalProgramKey = myOriginalProgramKey.Copy
                ' プログラムキーオブジェクトを共有しないよう、コピーして渡す
                .EditProgramKey = myEditProgramKey.Copy

                ' On OK, the key is taken back and only the communication label is refreshed from
                ' EnableCommunicationSetting.
                If .ShowDialog() = DialogResult.OK Then
                    myEditProgramKey = .EditProgramKey.Copy
                    ObjectToGUI_CommunicationSetting(myEditProgramKey.EnableCommunicationSetting)

                End If
            End With

            dlg.Dispose()
            dlg = Nothing

        End Sub

        Private Sub cmbSendMode_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' フォームのロード
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            ' ObjectToGUI must run first, because it sets mySendMode, which ChangeSendMode then
            ' uses. The title becomes the designer text followed by the mode's display name in
            ' parentheses, e.g. Text & "(" & name & ")".
            ObjectToGUI()

            ChangeSendMode(mySendMode)

            Dim sendmodeName As String
            sendmodeName = myParameterInfo.GetSendModeNameProgramKey(myEditProgramKey.SendConfiguration.AddressInfo.SendMode, True)

            Me.Text = Me.Text & "(" & sendmodeName & ")"

        End Sub

        ''' <summary>
        ''' Builds two copies of the edit key. One receives the current control values; the other is
        ''' reset with SettingDefault but given the same group and mode, so those two fields never
        ''' count as edits. It returns True at the first differing item, checked in this order: scan
        ''' flag, communication flag, then the job, scan, send and fax sections. The key's Name is
        ''' not among the compared members.
        ''' </summary>
        Private Function IsDataEdited(ByVal strSendGroup As String, ByVal strSendMode As String) As Boolean

            ' 初期値設定されたプログラムキーオブジェクトを複製
            Dim objTargetKey As CProgramKey = myEditProgramKey.Copy
            Dim objInitialKey As CProgramKey = myEditProgramKey.Copy


            '==================================
            ' 共通項目格納処理
            '==================================
            GUIToObject_Header(objTargetKey, Me.txtName.Text, strSendGroup, strSendMode)

            '==================================
            ' 登録先情報格納処理
            '==================================
            GUIToObject_AddressInfo(objTargetKey)

            '==================================
            ' 初期化処理
            '==================================

            'データが編集されたかの判断にはラジオボタン選択状態の2項目を使用します。
            Utility.CProgramKey.SettingDefault(objInitialKey)
            With objInitialKey
                ' Copying the group and mode from the target keeps a change of group or mode alone
                ' from making the key look edited.
                .SendConfiguration.SendGroup = objTargetKey.SendConfiguration.SendGroup

                .SendConfiguration.AddressInfo.SendMode = objTargetKey.SendConfiguration.AddressInfo.SendMode
            End With

            ' The result stays False unless one of the comparisons below differs.
            IsDataEdited = False

            If Not objTargetKey.IsEnableScanSetting.Equals(objInitialKey.IsEnableScanSetting) Then
                IsDataEdited = True
            ElseIf Not objTargetKey.IsEnableCommunicationSetting.Equals(objInitialKey.IsEnableCommunicationSetting) Then
                IsDataEdited = True
            ElseIf Not objTargetKey.JobCommonConfiguration.Equals(objInitialKey.JobCommonConfiguration) Then
                IsDataEdited = True
            ElseIf Not objTargetKey.ScanConfiguration.Equals(objInitialKey.ScanConfiguration) Then
                IsDataEdited = True
            ElseIf Not objTargetKey.SendConfiguration.Equals(objInitialKey.SendConfiguration) Then
                IsDataEdited = True
            ElseIf Not objTargetKey.FaxConfiguration.Equals(objInitialKey.FaxConfiguration) Then
                IsDataEdited = True
            End If

        End Function

        Private Sub ChangeSendMode(ByVal strSendMode As String)
            ChengePanelSetting(strSendMode)
        End Sub

        ''' <summary>
        ''' Hides every mode panel and then shows only the matching one. Both "None" and "" show the
        ''' no-setting panel, and an unmatched mode leaves every panel hidden. The mode is stored
        ''' last, so GUIToObject_Header saves whatever was passed here.
        ''' </summary>
        Private Sub ChengePanelSetting(ByVal strSendMode As String)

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

                Case "Fax"
                    SetPanelVisible(Me.ctlFax, True)

                Case "Abbr"
                    SetPanelVisible(Me.ctlAbbr, True)

                Case "GroupAbbr"
                    SetPanelVisible(Me.ctlGroup, True)

                Case "" '新規作成時初期
                    SetPanelVisible(Me.ctlNoSetting, True)

                Case "SipFax"
                    SetPanelVisible(Me.ctlSipFax, True)

                Case "IPAddressFax"
                    SetPanelVisible(Me.ctlIpAddFax, True)


                Case "WebDav"
                    SetPanelVisible(Me.ctlWebDav, True)


            End Select

            mySendMode = strSendMode
        End Sub

        ''' <summary>
        ''' Clears SendGroup on both keys, resets both keys to defaults, redisplays the settings and
        ''' shows the no-setting panel. The redisplay reflects whatever SettingDefault leaves in the
        ''' edit key.
        ''' </summary>
        Private Sub ChangeSendGroup()
            Dim sendGroup As String = ""

            Dim beforeProName As String = ""

            beforeProName = Me.myEditProgramKey.Name

            Me.myEditProgramKey.SendConfiguration.SendGroup = sendGroup

            Me.myOriginalProgramKey.SendConfiguration.SendGroup = sendGroup

            ' InitData must come before DispInitData, because the labels are rebuilt from the key
            ' after it has been reset.
            Me.InitData()
            Me.DispInitData()

            ChengePanelSetting("None")

        End Sub

        Private Sub InitData()
            Utility.CProgramKey.SettingDefault(Me.myEditProgramKey)
            Utility.CProgramKey.SettingDefault(Me.myOriginalProgramKey)
        End Sub

        ''' <summary>
        ''' Refreshes the address panels and both setting labels from the edit key. The key number
        ''' and name text boxes are not refreshed here.
        ''' </summary>
        Private Sub DispInitData()
            '送信設定情報
            ObjectToGUI_AddressInfo()

            'スキャン設定出力処理
            ObjectToGUI_ScanSetting(Me.myEditProgramKey.EnableScanSetting)

            'コミュニケーション設定出力処理
            ObjectToGUI_CommunicationSetting(Me.myEditProgramKey.EnableCommunicationSetting)

        End Sub

        Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

            ' Alt+F4 goes through the cancel button, so the form closes with DialogResult.Cancel
            ' just like a click on it.
            If e.Alt AndAlso e.KeyCode = Windows.Forms.Keys.F4 Then

                ' キャンセルボタンへ移動
                Me.btnCancel.PerformClick()

            End If

        End Sub

        Private Sub rdoSendGroupScan_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.ChangeSendGroup()
        End Sub

        Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
        End Sub

        ''' <summary>
        ''' Opens the reference dialog on the edit key's current ReferLicence. On OK, the key takes
        ''' ReferData and the display is refreshed. Dispose runs in Finally, even on an exception.
        ''' </summary>
        Private Sub btnReferenceSet_Click(sender As Object, e As EventArgs) Handles btnReferenceSet.Click
            Dim frm As GUI.Setting.Address.UserControl.FSelectRefer = New GUI.Setting.Address.UserControl.FSelectRefer(Me.myDeviceInfo,
                                    myEditProgramKey.ReferLicence,
                                    Me.myParameterInfo,
                                    "/data/ABU2_addressPEdit.html#DetailAddressReffer")
            Try
                With frm
                    If .ShowDialog = DialogResult.OK Then
                        myEditProgramKey.ReferLicence = frm.ReferData
                        dispReffer()
                    End If
                End With
            Finally
                frm.Dispose()
            End Try
        End Sub

        Private Sub GUIToObject_ReferLicence(ByRef objProgramKey As CProgramKey)
            ' Reads from myEditProgramKey, not from the parameter. When GUIToObject is called with
            ' myEditProgramKey itself, the key receives a Copy of its own ReferLicence.
            objProgramKey.ReferLicence = myEditProgramKey.ReferLicence.Copy
        End Sub

        Private Sub ObjectToGUI_ReferLicence(ByRef objProgramKey As CProgramKey)
            Dim setStr As String = ""
            ' When UseReferLicence is empty, nothing is displayed and the reference display keeps
            ' its current content.
            If objProgramKey.ReferLicence.UseReferLicence = "" Then
                Return
            End If
            dispReffer()
        End Sub
#End Region

#End Region

    End Class
End Namespace
