' Holds the user-edit dialog's inputs, which callers set through its properties before the form
' loads, and builds the dialog from them in the Load handler. Load applies form style and
' resources, works out device-wide flags, and fills the function-limit checklist. It then lets
' initGui choose which tabs appear from the target devices' settings, copies data into the
' controls with updateToGui, and only then attaches change handlers. Finally it reads card-reader
' configuration from each target device into shared fields. ShowTabIndex must be set before Load,
' because initGui applies the stored index once the tabs are built.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.Constants
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v2.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.DataObjectV30

Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl

Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form


#Region "メンバー変数"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Write-only: the value is only kept in m_CanUseLatin for the rest of the form to read, so
    ''' callers cannot query it back.
    ''' </summary>
    Public WriteOnly Property CanUseLatin() As CUtil.e_LatinStatus
        Set(ByVal value As Wizard.common.CUtil.e_LatinStatus)
            m_CanUseLatin = value
        End Set
    End Property
    Public WriteOnly Property NotSuppoteDevLst() As String
        Set(ByVal value As String)
            m_NotSuppoteDevLst = value
        End Set
    End Property


    Public Property DeviceManagementInfoCollection() As DeviceManagement.CDeviceManagementInfoCollection
        Get
            Return m_DeviceManagementInfoCollection
        End Get
        Set(ByVal Value As DeviceManagement.CDeviceManagementInfoCollection)
            m_DeviceManagementInfoCollection = Value
        End Set
    End Property

    '''ユーザー追加
    Public Property IsUserAppend() As Boolean
        Get
            IsUserAppend = m_IsUserAppend
        End Get
        Set(ByVal Value As Boolean)
            m_IsUserAppend = Value
        End Set
    End Property
    Public Property IsSync() As Boolean
        Get
            ' No backing field; the checkbox itself holds the value, so reading it reflects
            ' whatever the user has ticked on the form.
            IsSync = Me.chkSync.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.chkSync.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' 格納されているテンプレートリスト
    ''' </summary>
    Public Property StoredTemplateList() As Specialized.StringCollection
        Get
            Return m_StoredTemplateList
        End Get
        Set(ByVal Value As Specialized.StringCollection)
            m_StoredTemplateList = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー情報リスト
    ''' </summary>
    Public Property EditUserList() As CUserInfoCollection
        Get
            Return m_EditUserList
        End Get
        Set(ByVal Value As CUserInfoCollection)
            m_EditUserList = Value
        End Set
    End Property
    Public Property DispUserList() As CUserInfoCollection
        Get
            Return m_DispUserList
        End Get
        Set(ByVal Value As CUserInfoCollection)
            m_DispUserList = Value
        End Set
    End Property
    Public Property OriginalUserList() As CUserInfoCollection
        Get
            Return m_OriginalUserList
        End Get
        Set(ByVal Value As CUserInfoCollection)
            m_OriginalUserList = Value
        End Set
    End Property

    ''' <summary>
    ''' リストから追加されたデータを検索するためのキー
    ''' </summary>
    Public Property KeyList() As ArrayList
        Get
            Return m_KeyList
        End Get
        Set(ByVal Value As ArrayList)
            m_KeyList = Value
        End Set
    End Property

    ''' <summary>
    ''' メンテナンス先デバイスリスト
    ''' </summary>
    Public Property TargetDeviceList() As CDeviceList
        Get
            Return m_TargetDeviceList
        End Get
        Set(ByVal Value As CDeviceList)
            m_TargetDeviceList = Value
        End Set
    End Property
    Public Property DispTargetDeviceList() As CDeviceList
        Get
            Return m_DispTargetDeviceList
        End Get
        Set(ByVal Value As CDeviceList)
            m_DispTargetDeviceList = Value
        End Set
    End Property


    ''' <summary>
    ''' メンテナンス指定デバイス数
    ''' </summary>
    Public Property MaintenanceDeviceCount() As Integer
        Get
            Return m_MaintenanceDeviceCount
        End Get
        Set(ByVal value As Integer)
            m_MaintenanceDeviceCount = value
        End Set
    End Property


    ''' <summary>
    ''' 管理者アカウントのパスワード指定の有無
    ''' </summary>
    Public ReadOnly Property IsPasswordAgreement() As Boolean
        Get
            ' A list that was never assigned reports False instead of throwing.
            If m_TargetDeviceList Is Nothing Then Return False

            ' Returns True at the first device whose admin security setting reports password
            ' agreement; an empty list falls through to False.
            For Each device As CDevice In m_TargetDeviceList
                If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() Then
                    Return True
                End If
            Next

            Return False
        End Get
    End Property

#End Region

#Region "フォーム初期化"

    ''' <summary>
    ''' Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub FUserEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ''returnと改行操作をなくす
        CUtil.InitFormStyle(Me)

        CResourceUtility.SetResource(Me, ToolTip1)

        ' IsAllDeviceEagle must run before the checklist is filled, since m_IsAllDeviceEagle
        ' decides below whether the mobile print item is added.
        IsAllDeviceEagle()
        setFunctionLimitTag2IndexTable()
        initFunctionView()

        ''GUI関連初期化
        initGui()
        Dim tbDev As CDevice
        With Me.clbFunctionLimit
            ' BeginUpdate/EndUpdate suppress redrawing while the items are rebuilt from scratch.
            .BeginUpdate()
            .Items.Clear()
            ' The trailing numbers are item indexes; items 0 to 11 are always at these positions.
            .Items.Add(CResourceUtility.getResource("EnableColorPrint"), False) '0
            .Items.Add(CResourceUtility.getResource("EnableBwPrint"), False) '1
            .Items.Add(CResourceUtility.getResource("EnableCopy"), False) '2
            .Items.Add(CResourceUtility.getResource("EnableScan"), False) '3
            .Items.Add(CResourceUtility.getResource("EnableFaxSend"), False) '4
            .Items.Add(CResourceUtility.getResource("EnableBox"), False) '5
            .Items.Add(CResourceUtility.getResource("EnablePrint"), False) '6
            .Items.Add(CResourceUtility.getResource("EnablePrintSend"), False) '7
            .Items.Add(CResourceUtility.getResource("EnableColorSend"), False) '8
            .Items.Add(CResourceUtility.getResource("EnableScanToUSBSend"), False) '9
            .Items.Add(CResourceUtility.getResource("EnableAuthDevice"), False) '10
            .Items.Add(CResourceUtility.getResource("EnableUSBtoBox"), False) '11
            If Not m_IsAllDeviceEagle Then
                ' When this item is skipped, every later item moves up one place: WebBrowser is
                ' index 13 when mobile print is present and index 12 when all devices meet
                ' m_IsAllDeviceEagle.
                .Items.Add(CResourceUtility.getResource("EnableMobilePrint"), False) '12
            End If
            .Items.Add(CResourceUtility.getResource("EnableWebBrowser"), False) ''WebBrowser
            .Items.Add(CResourceUtility.getResource("EnableFileUpload"), False) ''FileUpload
            .Items.Add(CResourceUtility.getResource("EnableFileDownload"), False) ''FileDownload
            .EndUpdate()
        End With

        ' The four card and biometric panels are enabled before updateToGui, so that method
        ' decides their final state from the data.
        Me.pnlAu101.Enabled = True
        Me.pnlAu102.Enabled = True
        Me.pnlFelica.Enabled = True
        Me.pnlMifare.Enabled = True
        updateToGui()
        ' Handlers are attached only after updateToGui has filled the controls, so loading the
        ' data does not raise these change events.
        AddHandler Me.rdoFelicaUseReader.CheckedChanged, AddressOf rdoFelica_CheckedChanged
        AddHandler Me.rdoFelicaInput.CheckedChanged, AddressOf rdoFelica_CheckedChanged
        AddHandler Me.cmbEmpowermentAdminType.SelectedValueChanged, AddressOf cmbEmpowermentAdminType_SelectedValueChanged
        AddHandler Me.rdoMifareUseReader.CheckedChanged, AddressOf rdoMifare_CheckedChanged
        AddHandler Me.rdoMifareInput.CheckedChanged, AddressOf rdoMifare_CheckedChanged

        ' Generic length limits are applied first; the device-specific limits are applied
        ' afterwards, so they can override them.
        SetMaxLength()
        setMaxLenghtForDevices()
        ''機器別の処理
        For Each tbDev In Me.m_TargetDeviceList
            ''UC730ならPrivateDriverDataの取得
            ''UC732ならHidIClassのデータの取得
            If (tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelicaPrivate()) Then
                '''UC730 Felica PrivateDriverData
                m_ConfigFile = tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData
            ElseIf (tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifarePid OrElse
                    tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifarePid2) Then
                '''AU102 Pid
                Dim configDataObj = tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid
                ' The loop overwrites these fields for every matching device, so after the loop
                ' they hold the values of the last device of each card kind in m_TargetDeviceList.
                m_ConfigData = ""
                ' Comma-joined in the order Key1, Key2, KeyNo, BlockNo; for example keys "A" and
                ' "B", KeyNo 1 and BlockNo 4 give "A,B,1,4".
                m_ConfigData = configDataObj.MifareKey1 & "," & configDataObj.MifareKey2 & "," & configDataObj.KeyNo & "," & configDataObj.BlockNo
                configDataObj = Nothing
            ElseIf "ExtraCardType_120".Equals(tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType) Then
                ''MIFARE E
                m_ConfigData = ""
                ' When the MIFARE E attribute object is absent, m_ConfigData stays the empty
                ' string set just above.
                If Nothing IsNot tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE Then
                    Dim configDataObj = tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE
                    ' Seven fields; BlockNo comes before KeyNo here, the reverse of the PID
                    ' branch, so parsers of this string must follow the card type.
                    m_ConfigData = configDataObj.MifareKey1 & "," & configDataObj.MifareKey2 & "," & configDataObj.BlockNo & "," & configDataObj.KeyNo & "," & configDataObj.IdFormat & "," & configDataObj.Offset & "," & configDataObj.Length
                    configDataObj = Nothing
                End If
            ElseIf "ExtraCardType_121".Equals(tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType) Then
                ''HID iCLASS E
                m_ConfigData = ""
                If Nothing IsNot tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE Then
                    Dim configDataObj = tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE
                    ' Five fields joined by commas; the SEOS branch below builds the same layout
                    ' from its own attribute object.
                    m_ConfigData = configDataObj.IdExtensionFlag & "," & configDataObj.IdFormat & "," & configDataObj.PacsLengthBit & "," & configDataObj.SliceOffsetBit & "," & configDataObj.SliceLengthBit
                    configDataObj = Nothing
                End If
            ElseIf "ExtraCardType_122".Equals(tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType) Then
                ''HID SEOS
                m_ConfigData = ""
                ' As with the other extra card types, m_ConfigData is left empty when no SEOS
                ' attribute object exists.
                If Nothing IsNot tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos Then
                    Dim configDataObj = tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos
                    m_ConfigData = configDataObj.IdExtensionFlag & "," & configDataObj.IdFormat & "," & configDataObj.PacsLengthBit & "," & configDataObj.SliceOffsetBit & "," & configDataObj.SliceLengthBit
                    configDataObj = Nothing
                End If
            Else
                ''iCLASS
                m_ConfigFile_iClass = tbDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength
            End If
        Next
        ''ボタン状態の更新
        updateButtonEnable()

    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Private Sub initGui()

        '#3008 追加 START
        CResourceUtility.AddRequiredMark(New Control() {CType(Me.lblUserName_Acs, Control)})

        ''タブクリア
        Me.tabUserData.Controls.Clear()
        ' The application option file provides the plugin name, which selects the plugin used by
        ' the authentication device controller.
        m_AppOption = CAppOption.CreateInstance(GetAppOptionPath())
        Me.m_AuthDeviceController.SelectedPluginID = m_AppOption.PluginName

        ''デバイストラック情報チェック
        If m_TrackinfoList Is Nothing OrElse m_TrackinfoList.Count = 0 Then
            ' The track combo is disabled when there is no track information; InitCombo below
            ' still receives the same list.
            cmbTracks.Enabled = False
        End If

        ''ユーザー判定用のトラックの表示有無を判定
        Dim isDisplayTabOnUserauth As Boolean = False
        Dim t As String = m_TargetDeviceList(0).DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
        For Each dev As CDevice In m_TargetDeviceList
            t = dev.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' The track tab is shown when any one device uses user-selected tracks or tracks tied
            ' to user authentication; the search stops at the first match.
            If t = "UserSelect" OrElse t = "OnWithUserAuthentication" Then
                isDisplayTabOnUserauth = True
                Exit For
            End If
        Next
        If isDisplayTabOnUserauth Then
            tabUserData.Controls.Add(tbpTrack)
        End If
        ' Mixed adds both function-limit pages, with the three-way page first; a style outside
        ' these three cases adds neither page.
        Select Case m_FuctionLimitStyle
            Case CUtil.FunctinLimitTypeEnum.Type2
                tabUserData.Controls.Add(tbpFunctionLimit3Way)
            Case CUtil.FunctinLimitTypeEnum.Type1
                tabUserData.Controls.Add(tbpFunctionLimit)
            Case CUtil.FunctinLimitTypeEnum.Mixed
                tabUserData.Controls.Add(tbpFunctionLimit3Way)
                tabUserData.Controls.Add(tbpFunctionLimit)
        End Select
        ' The counter-limit tab is always added. Tab order is simply the order of these Add calls.
        tabUserData.Controls.Add(tbpCounterLimit)

        '''SYNC_AU101,AU102
        If EnableBio = True Then
            ' The AU101 and AU102 tabs depend only on the EnableBio and EnableBio2 flags, not on
            ' the device loop.
            tabUserData.Controls.Add(tbpAu101)
        End If
        If EnableBio2 = True Then
            tabUserData.Controls.Add(tbpAu102)
        End If
        If EnableICCard = True Then
            ' The IC card setting list is initialised only when its tab is shown.
            tabUserData.Controls.Add(tbpICCardAuth)
            InitICCardSettingList()
        End If
        '''SNYC_AU101,102
        tabUserData.Controls.Add(tbAccountStop)

        For Each dev As CDevice In Me.m_TargetDeviceList
            ' The empowerment tab is added once if any device permits authority delegation; this
            ' check reads DeviceData, not DeviceDataB02.
            If dev.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthorityPermission Then
                tabUserData.Controls.Add(tbEmpowermentAuthority)
                Exit For
            End If
        Next

        '機器に設定がある場合のみタブを追加
        For Each dev As CDevice In m_TargetDeviceList
            ' This loop does not stop early, and the shown code only ever sets the flag to True,
            ' never back to False.
            If dev.DeviceData.Authentication.AuthCustomPatternSetting.IsEveryUserPatternEnable Then
                m_EveryUserPatternEnable = True
            End If
        Next

        If m_EveryUserPatternEnable Then
            tabUserData.Controls.Add(tbpCustomPattern)
            ' Custom-pattern controls are configured only when their tab is present.
            SetCustomPatternEnable()
        End If

        ' Combos are filled after all tabs exist, so every page's controls are initialised no
        ' matter which tabs were added.
        InitCombo(Me.m_TrackinfoList)
        ' The stored index counts only the tabs added above, so the same number can select
        ' different pages: with the track tab present index 0 is the track page, and without it
        ' index 0 is the first function-limit page.
        Me.tabUserData.SelectedIndex = m_TabSelectedIndex
    End Sub

    ''' <summary>
    ''' The getter reads the live selected tab, while the setter only stores a value that initGui
    ''' applies during Load; a value set after Load has no effect on the shown form.
    ''' </summary>
    Public Property ShowTabIndex() As Integer
        Get
            Return Me.tabUserData.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            Me.m_TabSelectedIndex = Value
        End Set
    End Property
#End Region

#Region "Control"

#End Region

End Class
End Namespace
