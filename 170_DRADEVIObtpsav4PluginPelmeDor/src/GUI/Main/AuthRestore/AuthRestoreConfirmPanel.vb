' A wizard confirmation page that lists what an authentication restore will write before the user
' goes on. AuthRestoreSetting must be assigned before the control's Load event, because the Load
' handler builds the list from that setting's device data. The list holds the mode label and then
' a user count, a track count, both or neither, as DoUserSetting and DoTrackSetting decide from
' the simple auth mode. The wizard host reads the IWizardPanel properties to label and enable its
' buttons, and Next is turned off through chkVendorKM.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Namespace GUI.Main.AuthRestore
    Public Class AuthRestoreConfirmPanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

#Region "コンストラクタ"
        ''' <summary>
        ''' Styling runs after InitializeComponent because it works on the controls and ToolTip1
        ''' that call creates; the list is built later, on Load, so the setting can be assigned
        ''' between construction and display.
        ''' </summary>
        Public Sub New()

            ' この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            Call initControl()

        End Sub
#End Region


#Region "プロパティ"

        ''' <summary>
        ''' [AuthRestoreSetting]プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthRestoreSetting() As AuthRestoreSetting
            Get
                Return m_AuthRestoreSetting
            End Get
            Set(ByVal value As AuthRestoreSetting)
                ' Setting it only stores the reference; the list reflects the setting once, when
                ' Load runs, and is not rebuilt if it is replaced afterwards.
                m_AuthRestoreSetting = value
            End Set
        End Property

#End Region

#Region "変数"

        ''' <summary>デバイス管理情報</summary>
        Private m_AuthRestoreSetting As AuthRestoreSetting

#End Region

        Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Load normally fires once per control, which keeps setListView from running twice; a
            ' second run would append another pair of columns and repeat the rows.
            Call Me.setListView()
        End Sub


        Public ReadOnly Property CaptionCancel As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionNext As String Implements IWizardPanel.CaptionNext
            Get
                Return CResource.GetResource("btnProcessStart_AcsD", "", "")
            End Get
        End Property

        Public ReadOnly Property EnableBack As Boolean Implements IWizardPanel.EnableBack
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property EnableCancel As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property EnableNext As Boolean Implements IWizardPanel.EnableNext
            Get
                ' Read each time the host asks, so it follows the current setting: with
                ' IsDeviceVendorKM false it is always True, and with it true only a TrackType
                ' equal to "None" allows Next.
                Return chkVendorKM()
            End Get
        End Property

#Region "機能"
        ''' <summary>
        ''' コントロールの初期化処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub initControl()
            'フォーム上のコントロールの設定を行う。
            Call CFormUtility.SetControlStyle(Me, ToolTip1)

        End Sub

#End Region

        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

        Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
            ' A Case with no body leaves the Select without returning and falls to Return False,
            ' so only UserAuth and UserAuthAndTrack give True; TrackAccount, for example, gives
            ' False, as does any value not listed, such as ErrorMode.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
            End Select
            Return False

        End Function

        Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean

            ' Here TrackAccount, TrackPasswordOnly and UserAuthAndTrack give True while UserAuth
            ' falls to False, so UserAuthAndTrack is the one mode that passes both this check and
            ' DoUserSetting.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True

                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
            End Select
            Return False

        End Function

        Private Function IsAuthSettingNone(ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean

            ' Compares the enum names as strings, so the result is True only when the mode's name
            ' is that of None.
            If CStr(objAuthSetting.SimpleAuthenticateMode.ToString).Equals(DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.None.ToString) Then
                Return True
            End If
            Return False

        End Function


        ''' <summary>
        ''' カードタイプ名を文字列－＞リソース文字列　変換
        ''' </summary>
        ''' <param name="sCardType">カードタイプ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
            Dim retString As String = String.Empty
            Select Case sCardType
                Case "Felica"
                    retString = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
                Case "Mifare"
                    retString = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
                Case "Hid"
                    retString = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
            End Select
            Return retString
        End Function

        Private Function chkVendorKM() As Boolean
            ' Reads through m_AuthRestoreSetting and its device data, so the setting must be
            ' assigned before the host first reads EnableNext.
            If m_AuthRestoreSetting.IsDeviceVendorKM AndAlso Not m_AuthRestoreSetting.Device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("None") Then
                Return False
            End If

            Return True
        End Function

        Private Sub SetAuthenticateMode()
            If Me.m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode _
            OrElse Me.m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer _
            OrElse Me.m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                Dim iModeSimple As DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple = Me.m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode
            End If

        End Sub

        ''' <summary>
        ''' Maps the MideVan mode to its display label, with several modes sharing one label. For
        ''' example, Server and UserAuthAndExtServer both show the UserAuth text, and
        ''' UserAuthAndTrackAndExtServer shows the UserAuthAndTrack text.
        ''' </summary>
        Private Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As String

            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, _
                     DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server, _
                     DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, _
                     DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, _
                    DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, _
                    DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, _
                    DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' MiddleServer gets no label, the same as values not listed.
                Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return ""
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Lists what the restore writes: the auth mode, and the count of users and of tracks where
        ''' the mode uses them.
        ''' </summary>
        Private Sub setListView()
            ' All counts and the mode label come from DeviceData's Authentication, the same object
            ' that chkVendorKM reads its track mode from.
            Dim objAuthentication As DataObjectV62.Device.CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
            Dim intMax, intEntry, intEmpty, intError As Integer

            ' Column widths are in pixels; the first column holds the item name and the second its
            ' value.
            Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
            Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
            ' The mode row is always added first and is labelled from
            ' SimpleAuthenticateMode_MideVan, while the checks below decide on
            ' SimpleAuthenticateMode.
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), Me.GetAuthModeDisplayExpression_MideVan(objAuthentication.AuthSetting)}))
            ' With mode None the list stops after the mode row, showing no counts.
            If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
            If Me.DoUserSetting(objAuthentication.AuthSetting) Then
                ' Only intEntry is shown; intMax, intEmpty and intError are filled but not
                ' displayed, and the same four variables are reused for the track count below.
                Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
                Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
            End If
            ' This check does not depend on the user check above, so a mode such as
            ' UserAuthAndTrack gets a user row and then a track row.
            If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
                Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
                Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
            End If
        End Sub

    End Class
End Namespace
