' Provides a wizard confirmation page that lists what an authentication restore will write back,
' and a controller that runs the restore wizard. AuthRestoreControl packs its constructor
' arguments into one AuthRestoreSetting, hands that object to AuthRestoreWizard in Execute, and
' afterwards exposes the device, management info and licence flag held in it. The panel works from
' whichever AuthRestoreSetting is assigned to it. On Load it fills a two-column list from the
' device's authentication data, and EnableNext gates the wizard's Next button on a vendor and
' track-type check. The setting must be assigned before the panel loads or before EnableNext is
' read, because both dereference it without a check.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Component
Imports substitute = DRADEVIO.bt.psa.v4.DataObjectV613

Namespace GUI.Main.AuthRestore
''' <summary>
''' Wizard page whose Back and Cancel buttons are always enabled. Next is enabled only when
''' chkVendorKM passes.
''' </summary>
Public Class AuthRestoreConfirmPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "デリゲート定義"
    '   デリゲート定義
    '********************************************************************************
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

#End Region


#Region "プロパティ定義"
    '   プロパティ定義
    '********************************************************************************
    Private m_AuthRestoreSetting As AuthRestoreSetting

    ''' <summary>
    ''' Holds the assigned object itself rather than a copy, so changes made to it elsewhere show up
    ''' the next time EnableNext is read.
    ''' </summary>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return Me.m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            Me.m_AuthRestoreSetting = value
        End Set
    End Property

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            ' The Next caption is looked up in the resource table under this key instead of being
            ' written into the code.
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Recomputed on every read, so the Next button follows the current state of the
            ' setting rather than a value cached at load time.
            Return chkVendorKM()
        End Get
    End Property
#End Region

#Region "コンストラクタ・デストラクタ"
    '   コンストラクタ・デストラクタ
    '********************************************************************************
    Public Sub New()
        '------> ManagedCodePatch
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '------> ManagedCodePatch
        Call Me.initControl()
        '<------ManagedCodePatch


        '<------ManagedCodePatch
    End Sub

#End Region

#Region "メソッド"
    '   メソッド

    '------<ManagedCodePatch
    'コントロールの初期化
    '******************************************************************
    Private Sub initControl()

        'コントロールにスタイル設定する
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

    End Sub

    Public Function DoUserSetting(ByVal objAuthSetting As substitute.Device.UserAuth.CAuthSetting) As Boolean
        Dim ret As Boolean
        ' True only for UserAuth and UserAuthAndTrack. ErrorMode and any unlisted value count as no
        ' user authentication.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                ret = False
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ret = False
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ret = False
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ret = True
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ret = True
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                ret = False
            Case Else
                ret = False
        End Select
        Return ret
    End Function

    Public Function DoTrackSetting(ByVal objAuthSetting As substitute.Device.UserAuth.CAuthSetting) As Boolean
        Dim ret As Boolean
        ' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack, so UserAuthAndTrack is
        ' True here and in DoUserSetting. ErrorMode and unlisted values give False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                ret = False
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                ret = True
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ret = True
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ret = False
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ret = True
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                ret = False
            Case Else
                ret = False
        End Select
        Return ret
    End Function

    Private Function IsAuthSettingNone(ByVal objAuthSetting As substitute.Device.UserAuth.CAuthSetting) As Boolean
        Dim ret As Boolean
        ' Compares the enum names as strings, so the result is True exactly when the name of
        ' SimpleAuthenticateMode is the name of EAuthModeSimple.None.
        If objAuthSetting.SimpleAuthenticateMode.ToString().Equals(substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple.None.ToString()) Then
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function

    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
        Dim ret As String = String.Empty
        ' Only the three card type names listed here get a caption. Any other value, including
        ' Nothing, leaves the result as String.Empty.
        Select Case sCardType
            Case "Felica"
                ret = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
            Case "Mifare"
                ret = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                ret = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select
        Return ret
    End Function

    Private Function chkVendorKM() As Boolean
        Dim ret As Boolean
        ' Next is blocked only for a vendor VALLANOR device whose backed-up track type is anything
        ' other than the exact, case-sensitive string "None". Every other device passes.
        If Me.m_AuthRestoreSetting.IsDeviceVendorKM AndAlso Not Me.m_AuthRestoreSetting.Device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("None") Then
            ret = False
        Else
            ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Maps each display mode to one of five resource captions. For example, TrackAndServer shows
    ''' the same text as UserAuthAndTrack.
    ''' </summary>
    Private Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As substitute.Device.UserAuth.CAuthSetting) As String
        Dim ret As String
        ' This reads the _MideVan mode, not SimpleAuthenticateMode. The server and external-server
        ' variants share the caption of plain user authentication, with or without tracking.
        ' ErrorMode and unlisted values show an empty string.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                ret = CResource.GetResource("AuthModeSimple_None", "", "")
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                ret = CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                ret = CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, _
                 substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server, _
                 substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, _
                 substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                ret = CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, _
                 substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, _
                 substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, _
                 substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                ret = CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case substitute.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                ret = ""
            Case Else
                ret = ""
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Lists what is restored: the auth mode, and the number of users and tracks when the mode
    ''' holds them.
    ''' </summary>
    Private Sub setListView()
        ' All rows come from the authentication data of the device held in the setting. The four
        ' counters are shared by the user count and the track count calls.
        Dim objAuthentication As substitute.Device.CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        Dim intMax, intEntry, intEmpty, intError As Integer

        ' Sets up two columns, the item name at 220 pixels wide and its value at 320 pixels wide.
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
        ' The auth mode row is always added, even when nothing else will be listed.
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), GetAuthModeDisplayExpression_MideVan(objAuthentication.AuthSetting)}))
        ' This early exit tests SimpleAuthenticateMode, while the row above shows the _MideVan
        ' mode. The two modes decide the list independently.
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        ' For example, UserAuthAndTrack passes both this test and the track test below, giving
        ' three rows: mode, user count and track count. TrackAccount gives two rows: mode and
        ' track count. None stops after the mode row.
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            ' The number shown is whatever intEntry holds after CUser.DataCount returns.
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            ' intEntry is reused here, so this row shows the value left by CTrack.DataCount, not
            ' the user count.
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The list is built when the control loads, so AuthRestoreSetting has to be assigned before
    ''' the panel is first shown.
    ''' </summary>
    Private Sub AuthRestoreConfirmPanel_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call setListView()
    End Sub

End Class

''' <summary>
''' このクラスは、このプログラム内でのみ有効クラスです。 
''' </summary>
''' <remarks>
''' 認証情報復元ウィザードのコントロールを管理します。 
''' </remarks>
Public Class AuthRestoreControl
#Region "メンバー変数"
    ''' <summary>
    ''' One setting object is created per control instance, filled in the constructor, passed to the
    ''' wizard and read back by the Result properties.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting
    Private m_ParentForm As Form

    ''' <summary>
    ''' Passed to the AuthRestoreWizard constructor on each Execute call.
    ''' </summary>
    Private m_HelpFolderPath As String = ""
    ''' <summary>
    ''' Forwarded to the wizard's IsVendorKM property before the dialog is shown.
    ''' </summary>
    Private m_IsVendorKM As Boolean
    ''' <summary>
    ''' Forwarded to the wizard's CanIpfilterNow property before the dialog is shown.
    ''' </summary>
    Private m_CanIpfilterNow As Boolean = False

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' 認証情報復元コントロールのコンストラクタです。 
    ''' </summary>
    ''' <param name="_Parent">owner本体</param>
    ''' <param name="_LogFolderPath">ログ出力フォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号鍵</param>
    ''' <param name="_MessageBoxTitle">メッセージボックスタイトル</param>
    ''' <remarks></remarks>
    Public Sub New( _
        ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
        ByVal _Device As substitute.CDevice, _
        ByVal _Parent As Windows.Forms.Form, _
        ByVal _LogFolderPath As String, _
        ByVal _DataFolderPath As String, _
        ByVal _CryptoKey As String, _
        ByVal _MessageBoxTitle As String, _
        ByVal _HelpFolderPath As String, _
        ByVal _DeviceConflict As Boolean, _
        ByVal _CanUseAuthDevice As Boolean, _
        ByVal _CanIpfilterNow As Boolean, _
        ByVal _IsVendorKM As Boolean, _
        ByVal _IsVLANAuthRestore As Boolean)

        Me.m_ParentForm = _Parent
        Me.m_HelpFolderPath = _HelpFolderPath
        Me.m_IsVendorKM = _IsVendorKM
        Me.m_CanIpfilterNow = _CanIpfilterNow

        ' A new AuthRestoreSetting is created here, so two controls never share one.
        Me.m_AuthRestoreSetting = New AuthRestoreSetting
        With Me.m_AuthRestoreSetting

            ' The management info is stored as the result of Copy(), so ResultManagementInfo
            ' starts from that object rather than the one the caller passed in.
            .ManagementInfo = _DeviceManagementInfo.Copy()

            ' The device is stored as the reference that was passed in, and ResultDevice returns
            ' whatever the setting holds after the wizard runs.
            .Device = _Device
            .LogFolderPath = _LogFolderPath
            .DataFolderPath = _DataFolderPath
            .CryptoKey = _CryptoKey
            .MessageBoxTitle = _MessageBoxTitle
            .DeviceConflict = _DeviceConflict
            .EnableAuthDevice = _CanUseAuthDevice
            .IsVLANAuthRestore = _IsVLANAuthRestore

        End With

    End Sub

#End Region

#Region "アクション操作"

    ''' <summary>
    ''' 認証情報復元処理を実行します。
    ''' </summary>
    ''' <returns>認証情報復元処理がキャンセルされたかを返します。
    ''' (True:成功した場合、False:キャンセルされた場合)</returns>
    ''' <remarks></remarks>
    Public Function Execute() As Boolean
        ' A new wizard is created and disposed on each call, while every call reuses the same
        ' AuthRestoreSetting object.
        Dim restoreWizard As New AuthRestoreWizard(Me.m_HelpFolderPath)

        '   各項目値を設定する
        '==================================================================
        restoreWizard.IsVendorKM = Me.m_IsVendorKM

        '   Pluginによって設定された各種値を受け渡す
        '==================================================================
        restoreWizard.AuthRestoreSetting = Me.m_AuthRestoreSetting


        '   本体表示
        '==================================================================
        Dim DialogResult As System.Windows.Forms.DialogResult
        ' Every wizard property is assigned before ShowDialog. ShowDialog only returns once the
        ' dialog has closed, so anything set afterwards would come too late to affect the wizard.
        restoreWizard.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

        restoreWizard.CanIpfilterNow = Me.m_CanIpfilterNow

        ' The owner is the form that is active at call time, not the parent form given to the
        ' constructor.
        DialogResult = restoreWizard.ShowDialog(Form.ActiveForm)
        ' The dialog result is read before disposal, and the Result properties read the setting
        ' object, not the disposed wizard.
        restoreWizard.Dispose()

        ' Only Cancel maps to False. Every other dialog result, such as OK or Abort, returns True.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then
            Return False
        Else
            Return True
        End If

    End Function

#End Region

#Region "プロパティ"

    Public ReadOnly Property ResultDevice() As substitute.CDevice
        Get
            Return Me.m_AuthRestoreSetting.Device
        End Get
    End Property

    Public ReadOnly Property ResultManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Get
            Return Me.m_AuthRestoreSetting.ManagementInfo
        End Get
    End Property

    ''' <summary>
    ''' Meant to be read after Execute. This class never writes the flag itself, so its value is
    ''' whatever the shared setting holds once the wizard closes.
    ''' </summary>
    Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
        Get
            Return Me.m_AuthRestoreSetting.CanRestoreReferLicence
        End Get
    End Property

#End Region

End Class
End Namespace
