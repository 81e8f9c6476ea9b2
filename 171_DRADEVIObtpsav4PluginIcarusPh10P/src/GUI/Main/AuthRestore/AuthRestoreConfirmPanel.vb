' Shows the restore wizard's confirmation page: it lists the authentication data that will be
' restored and decides whether the wizard may move on. AuthRestoreSetting must be assigned before
' the control loads, because the Load handler and EnableNext both read m_AuthRestoreSetting.Device
' without a null check. The device's simple auth mode decides the rows: the mode row is always
' shown, and DoUserSetting and DoTrackSetting decide whether user and track counts follow.
' EnableNext is false for a KM-vendor device whose track type is anything but "None".
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Main.AuthRestore
Partial Public Class AuthRestoreConfirmPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' Shared by the list-building code and the Next check; it stays Nothing until the
    ''' AuthRestoreSetting property is set.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting


#Region "プロパティ"

    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            m_AuthRestoreSetting = value
        End Set
    End Property

#End Region


#Region "デリゲート"
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent
#End Region

    Public Sub New()

        ' Windows フォーム デザイナでこの呼び出しが必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.initControl()
    End Sub

    Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.setListView()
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
            ' Calculated again on every read through chkVendorKM, so it follows the current state
            ' of m_AuthRestoreSetting.
            Return Me.chkVendorKM()
        End Get
    End Property

    Private Sub initControl()
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
    End Sub

    ''' <summary>
    ''' True only for UserAuth and UserAuthAndTrack. For example, TrackAccount returns False, so no
    ''' user-count row is added.
    ''' </summary>
    Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        'ユーザー情報のリストアが実行されるか
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuth, _
                 CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack therefore
    ''' gets both a user row and a track row, and UserAuth gets only the user row.
    ''' </summary>
    Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        'ユーザー情報のリストアに、トラッキングユーザー情報が併せて実行されるか
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return True
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return True
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case Else
                Return False
        End Select
    End Function

    Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean
        ' Compares the enum names as strings, so it is True exactly when the mode is
        ' EAuthModeSimple.None.
        If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.None.ToString) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Matches the card type case-sensitively against "Felica", "Mifare" and "Hid" and returns that
    ''' label's localized text. Any other value returns String.Empty.
    ''' </summary>
    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
        Dim resName As String = String.Empty

        Select Case sCardType
            Case "Felica"
                resName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
            Case "Mifare"
                resName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                resName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select

        Return resName

    End Function

    Private Function chkVendorKM() As Boolean
        ' String.Equals here is an ordinal, case-sensitive comparison, so a KM-vendor device
        ' passes only when TrackType is exactly "None". A device that is not KM-vendor always
        ' passes.
        If m_AuthRestoreSetting.IsDeviceVendorKM AndAlso Not m_AuthRestoreSetting.Device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("None") Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Lists what is restored: the auth mode, and the number of users and tracks when the mode
    ''' holds them.
    ''' </summary>
    Private Sub setListView()
        Dim objAuthentication As DataObjectV65.Device.CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        ' User and track counting reuse the same four variables, and only intEntry is shown in
        ' each row.
        Dim intMax, intEntry, intEmpty, intError As Integer

        ' Column widths are in pixels: 220 for the item name and 320 for the value.
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
        ' The mode row comes first and is added for every mode, even None.
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CWizardResource.GetAuthModeDisplayExpression(objAuthentication.AuthSetting)}))
        ' With mode None, the list ends after the single mode row.
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            ' The user count is read from the device's authentication data, and its intEntry
            ' becomes the value in the next row.
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            ' The counts are read again for tracks, overwriting the user figures that were already
            ' written to the list.
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub

    Private Sub SetAuthenticateMode()
    End Sub

    ''' <summary>
    ''' Groups the backup modes into four captions. ErrorMode and any unlisted mode show an empty
    ''' string.
    ''' </summary>
    Private Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As CAuthSetting) As String
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return ""
            Case Else
                Return ""
        End Select
    End Function
End Class
End Namespace
