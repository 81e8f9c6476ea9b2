' Shows the current and the new authentication mode in a wizard step, and rebuilds the device's
' authentication setting for the new mode when the panel loads. The Load handler calls myInit,
' which reads IsVLAN_Detail in m_WizardSetting and runs one of two parallel routines. One fills
' Device.DeviceData from DeviceDataB02, the other fills Device.DeviceDataVLAN from
' DeviceDataB02VLAN. Each routine takes a template from AuthTemplateList by mode, converts it,
' sets the mode fields, clamps the user counts, copies the server settings and applies the box
' option. WizardSetting must be assigned before the control loads, because every step reads it.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v2.Library.GUI

Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' Wizard page that keeps no state of its own besides the shared CWizardSetting. All its work
    ''' happens once, in the Load handler, not in DoNext.
    ''' </summary>
    Public Class ChangeAuthModeWriteStartPanel
        Inherits UserControl
        Implements IWizardPanel

        ''' <summary>
        ''' InitializeComponent must run before InitControl, because InitControl styles the
        ''' designer-created controls and ToolTip1, which exist only after it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitializeComponent()
            Call InitControl()
        End Sub 'New

#Region "IWizardPanel Member"

        ''' <summary>
        ''' Returns an empty string rather than a resource text, unlike CaptionNext.
        ''' </summary>
        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' The Next button caption comes from the resource key btnWriteStart_AcsD, with empty
        ''' strings for the two other arguments.
        ''' </summary>
        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                Return CResource.GetResource("btnWriteStart_AcsD", "", "")
            End Get
        End Property

        ''' <summary>
        ''' Back, Cancel and Next are each fixed at True, so the button states on this page never
        ''' change while it is shown.
        ''' </summary>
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
                Return True
            End Get
        End Property

        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

        ''' <summary>
        ''' Shared wizard state. This panel reads the chosen new mode, the template list, the
        ''' assigned user count and the box option from it, and writes the converted authentication
        ''' setting back into its Device.
        ''' </summary>
        Private m_WizardSetting As CWizardSetting
        Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                Return m_WizardSetting
            End Get
            Set(ByVal Value As CWizardSetting)
                m_WizardSetting = Value
            End Set
        End Property

        Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged

#End Region

        Private m_ListViewControl As ListViewLibrary.CListViewControl

        ''' <summary>
        ''' Fills the two mode text boxes and then rebuilds the matching data set. The VLAN flag
        ''' decides both which source mode is shown and which target data set is written.
        ''' </summary>
        Private Sub myInit()

            If m_WizardSetting.IsVLAN_Detail = True Then
                ' The before text comes from DeviceDataB02VLAN, which SetDeDeviceDataVLAN only
                ' reads. Because of that, filling the text first or after the rebuild gives the
                ' same display.
                Me.txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
                Me.txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)
                ' Writes into Device.DeviceDataVLAN only; Device.DeviceData is left as it was on
                ' this path.
                SetDeDeviceDataVLAN()
            Else
                ' Non-VLAN path: the before text comes from DeviceDataB02, the source that
                ' SetDeDeviceData copies its server values from.
                Me.txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
                Me.txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)
                ' Writes into Device.DeviceData only; the VLAN data set is not touched on this
                ' path.
                SetDeDeviceData()
            End If

        End Sub

        Private Function isTargetTemplate(ByVal _AuthSettingTemplate As CAuthSettingTemplate) As Boolean
            Return False

        End Function

        ''' <summary>
        ''' Runs myInit each time the control raises Load. If WizardSetting is still Nothing at that
        ''' point, the first member access throws a NullReferenceException.
        ''' </summary>
        Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            myInit()
        End Sub

        ''' <summary>
        ''' Applies the shared control style through CFormUtility, passing this panel and its
        ''' tooltip component.
        ''' </summary>
        Private Sub InitControl()
            '▼FW3.0対応 2016/10
            Call CFormUtility.SetControlStyle(Me, ToolTip1)
            '▲FW3.0対応 2016/10
        End Sub

        ''' <summary>
        ''' Returns True without reading strMessageBoxTitle, so nothing is validated or written when
        ''' this method runs.
        ''' </summary>
        Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext
            ' ここは呼ばれない
            Return True
        End Function

        ''' <summary>
        ''' The Set DeDeviceData.
        ''' </summary>
        Private Sub SetDeDeviceData()
            ' Rebuilds Device.DeviceData.Authentication for the chosen new mode, using
            ' DeviceDataB02 as the source of the device's current values.
            Dim _AuthTemplate As CAuthSettingTemplate
            ' Both fallbacks start at 0 and are always overwritten by the tier selection below
            ' before they are used.
            Dim UseUserMaxCount As Integer = 0
            Dim UseExtServerAllocationMaxCount As Integer = 0

            ' Fallback caps for the external-server block below. A new mode of UserAuth uses the
            ' small tier: 500/300, or 50/30 when IsUserControlCnt is False. Any other mode uses
            ' 1000/300 or 100/30. They are used only when the device reports no usable count.
            If m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth Then
                ' IsUserControlCnt is read from DeviceData.DeviceAdminSetting. Only
                ' Authentication.AuthSetting is replaced below, so this value is not affected by
                ' the conversion.
                If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt = True Then
                    UseUserMaxCount = 500
                    UseExtServerAllocationMaxCount = 300
                Else
                    UseUserMaxCount = 50
                    UseExtServerAllocationMaxCount = 30
                End If

            Else
                If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt = True Then
                    UseUserMaxCount = 1000
                    UseExtServerAllocationMaxCount = 300
                Else
                    UseUserMaxCount = 100
                    UseExtServerAllocationMaxCount = 30
                End If
            End If

            ' Template order in AuthTemplateList is fixed: 0 for the modes without tracks (UserAuth,
            ' Server, UserAuthAndServer, MiddleServer, UserAuthAndExtServer), 1 for those with tracks, 2
            ' for TrackAccount, 3 for TrackPasswordOnly, 4 for None. The list must hold at least five entries
            ' in that order. AuthType, DefaultAuthType and AssignedAuthUser are set after
            ' ConvertItem, because ConvertItem replaces the whole AuthSetting.
            Select Case m_WizardSetting.AffterSimpleAuthenticateMode
                ' Plain UserAuth keeps the template's values as converted, with no mode fields set
                ' afterwards.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' The only change after conversion is the wizard's assigned user count, stored as
                ' text.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                ' TrackAccount, TrackPasswordOnly and None each take their own template and set no
                ' extra fields.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(2)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(3)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(4)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' Same template as UserAuth, but AuthType becomes "Server". DefaultAuthType keeps
                ' whatever the template gave.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server"

                ' Uses the template with tracks, switches AuthType to "Server" and carries over
                ' the wizard's assigned user count.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                ' Device and server combined: AuthType "DeviceAndServer" with "Server" as the
                ' default.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"

                ' Same AuthType and default as UserAuthAndServer, but on the template with tracks,
                ' plus the assigned user count.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                ' MiddleServer pairs AuthType "MiddleServer" with DefaultAuthType
                ' "ExtentionServer", spelled exactly as the string is compared elsewhere.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

                ' External-server variant without tracks. Its AssignedAuthUser is computed later
                ' in the external-server block, not taken from the wizard here.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer ' Zs-Bk作業項目_No10
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

                ' External-server variant with tracks. It takes the wizard's user count and,
                ' unlike UserAuthAndExtServer, is not part of the external-server block below.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer  ' Zs-Bk作業項目_No10
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                ' An unmatched mode leaves the existing AuthSetting in place. The clamp, server
                ' copy, IsPublicUser and box steps below still run against it.
                Case Else
                    ' 判定エラー

            End Select
            ' Caps the assigned user count at CUser.GetMaxCount for the rebuilt authentication.
            ' For example, "700" against a maximum of 500 becomes "500". Empty or non-numeric text
            ' fails TryParse and is left as it is.
            Dim iAssignedAuthUser As Integer
            If Integer.TryParse(m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser, iAssignedAuthUser) Then
                Dim iMaxCount As Integer = CUser.GetMaxCount(m_WizardSetting.Device.DeviceData.Authentication)
                If iAssignedAuthUser > iMaxCount Then
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = iMaxCount.ToString
                End If
            End If


            ' Only Server, MiddleServer and UserAuthAndExtServer take the external-server count. It
            ' is first copied from DeviceDataB02, then checked below.
            If m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server OrElse
               m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer OrElse
               m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer Then

                ' Zs-Bk作業項目_No8 "外部識別管理数"の設定について変更
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.ExtServerAllocation

                ' Both start at -1, but TryParse or the fallback branch always assigns them before
                ' use.
                Dim DeviceUserMaxCount As Integer = -1
                Dim DeviceUserMaxCountEx As Integer = -1
                ' The device's maximum entry count is read from DeviceDataB02's capability, not
                ' from the converted setting. A value of 0, a negative value or unparseable text
                ' falls back to the tier value: for example, "0" with IsUserControlCnt True and a
                ' non-UserAuth mode gives 1000.
                If Integer.TryParse(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthCapability.MaxEntry, DeviceUserMaxCount) Then
                    If DeviceUserMaxCount < 1 Then
                        DeviceUserMaxCount = UseUserMaxCount
                    End If
                Else
                    DeviceUserMaxCount = UseUserMaxCount
                End If
                ' Checks the allocation that was just copied from DeviceDataB02. When it is
                ' missing or below 1, the tier fallback, such as 30 when IsUserControlCnt is
                ' False, is also written back as text, so the setting never keeps the bad value.
                If Integer.TryParse(m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation, DeviceUserMaxCountEx) Then
                    If DeviceUserMaxCountEx < 1 Then
                        DeviceUserMaxCountEx = UseExtServerAllocationMaxCount
                        m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = DeviceUserMaxCountEx.ToString
                    End If
                Else
                    DeviceUserMaxCountEx = UseExtServerAllocationMaxCount
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = DeviceUserMaxCountEx.ToString
                End If

                ' Only UserAuthAndExtServer splits the device capacity. It runs after the
                ' GetMaxCount clamp, so its result replaces whatever the clamp left.
                If (m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer) Then
                    ' ユーザIDの管理数が"10"ならば利用者追加を行っているため別途考慮
                    ' Zs-Bk作業項目_No10
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = (DeviceUserMaxCount - DeviceUserMaxCountEx).ToString()
                    ' Writes back the parsed number, so text that TryParse accepted, such as "300
                    ' " with spaces, is stored as "300".
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = DeviceUserMaxCountEx.ToString()
                ElseIf (m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server) Then
                    ' Zs-Bk作業項目_No8
                End If

            End If

            ' Every mode, including None, receives the current device's ServerSetting through
            ' Copy, replacing whatever the template conversion produced.
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.Copy

            ' Cleared after every conversion, whatever the template held.
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser = False

            ' Zs-Bk作業項目_No03
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = m_WizardSetting.BoxDeleteOption
            ' The chosen box option is stored in every case; CanSetBoxDeleteOption only controls
            ' whether the label and text box are shown.
            If m_WizardSetting.CanSetBoxDeleteOption = False Then
                txtBoxDeleteOption.Visible = False
                lblBoxDeleteOption.Visible = False
            Else
                txtBoxDeleteOption.Visible = True
                lblBoxDeleteOption.Visible = True
                ' Only "Delete" and "Public" set a display text. Any other value leaves the text
                ' box with its designer text while it is still made visible.
                If m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = "Delete" Then
                    txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Delete", "", "")
                ElseIf m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = "Public" Then
                    txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Public", "", "")
                End If
            End If
        End Sub

        ''' <summary>
        ''' The Set DeDeviceData.
        ''' </summary>
        Private Sub SetDeDeviceDataVLAN()
            ' VLAN counterpart of SetDeDeviceData. It writes Device.DeviceDataVLAN and reads the
            ' device's current values from DeviceDataB02VLAN, with the same steps in the same
            ' order.
            Dim _AuthTemplate As CAuthSettingTemplate
            Dim UseUserMaxCount As Integer = 0
            Dim UseExtServerAllocationMaxCount As Integer = 0

            ' The cap tier here depends on whether the device's current mode is one of the four
            ' modes with tracks, not on the new mode. Those get 500/300 or 50/30, and all
            ' others get 1000/300 or 100/30, split by IsUserControlCnt.
            If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack _
               OrElse m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer _
               OrElse m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer _
               OrElse m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer _
            Then
                ' The flag still comes from Device.DeviceData.DeviceAdminSetting, not from a VLAN
                ' data set. For example, a current mode of TrackAndServer with the flag True
                ' selects 500/300.
                If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt = True Then
                    UseUserMaxCount = 500
                    UseExtServerAllocationMaxCount = 300
                Else
                    UseUserMaxCount = 50
                    UseExtServerAllocationMaxCount = 30
                End If

            Else
                If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt = True Then
                    UseUserMaxCount = 1000
                    UseExtServerAllocationMaxCount = 300
                Else
                    UseUserMaxCount = 100
                    UseExtServerAllocationMaxCount = 30
                End If
            End If

            ' Same template index mapping as the main data set: 0 without tracks, 1 with tracks, 2 TrackAccount, 3
            ' TrackPasswordOnly, 4 None. ConvertItem replaces the whole VLAN AuthSetting, so the mode
            ' fields are set after it.
            Select Case m_WizardSetting.AffterSimpleAuthenticateMode
                ' UserAuth, TrackAccount, TrackPasswordOnly and None take only the converted
                ' template, as on the main path.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' Each mode that sets AssignedAuthUser from the wizard does so after ConvertItem,
                ' which would otherwise overwrite it.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(2)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(3)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(4)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' Server and TrackAndServer set AuthType "Server"; the two DeviceAndServer modes
                ' below also set DefaultAuthType.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server"

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                ' MiddleServer and both external-server modes default to "ExtentionServer". Only
                ' the modes with tracks carry the wizard's user count.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer ' Zs-Bk作業項目_No10
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(0)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer  ' Zs-Bk作業項目_No10
                    _AuthTemplate = m_WizardSetting.AuthTemplateList.Item(1)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(_AuthTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString()

                ' As on the main path, an unmatched mode keeps the VLAN data set's existing
                ' AuthSetting, and the steps below still apply to it.
                Case Else
                    ' 判定エラー

            End Select
            ' GetMaxCount receives the VLAN authentication object, so the cap comes from the VLAN
            ' side, while the count text was set in the Select above.
            Dim iAssignedAuthUser As Integer
            If Integer.TryParse(m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser, iAssignedAuthUser) Then
                Dim iMaxCount As Integer = CUser.GetMaxCount(m_WizardSetting.Device.DeviceDataVLAN.Authentication)
                If iAssignedAuthUser > iMaxCount Then
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = iMaxCount.ToString
                End If
            End If


            ' External-server count for Server, MiddleServer and UserAuthAndExtServer, taken from the
            ' VLAN side of the current device, with tier fallbacks for a missing or sub-1 value.
            If m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server OrElse
               m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer OrElse
               m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer Then

                ' Zs-Bk作業項目_No8 "外部識別管理数"の設定について変更
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation

                ' Same -1 start; the parse or the fallback branch always replaces it.
                Dim DeviceUserMaxCount As Integer = -1
                Dim DeviceUserMaxCountEx As Integer = -1
                ' The capacity comes from DeviceDataB02VLAN's capability, with the tier value used
                ' when it is below 1 or unparseable.
                If Integer.TryParse(m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry, DeviceUserMaxCount) Then
                    If DeviceUserMaxCount < 1 Then
                        DeviceUserMaxCount = UseUserMaxCount
                    End If
                Else
                    DeviceUserMaxCount = UseUserMaxCount
                End If
                ' Validates the allocation just copied from DeviceDataB02VLAN, writing the tier
                ' fallback back when needed.
                If Integer.TryParse(m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation, DeviceUserMaxCountEx) Then
                    If DeviceUserMaxCountEx < 1 Then
                        DeviceUserMaxCountEx = UseExtServerAllocationMaxCount
                        m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = DeviceUserMaxCountEx.ToString
                    End If
                Else
                    DeviceUserMaxCountEx = UseExtServerAllocationMaxCount
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = DeviceUserMaxCountEx.ToString
                End If

                ' Example: current mode UserAuthAndTrack, IsUserControlCnt True, MaxEntry
                ' unparseable and allocation "0". This gives 500 and 300, so AssignedAuthUser
                ' becomes "200" and ExtServerAllocation becomes "300".
                If (m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer) Then
                    ' ユーザIDの管理数が"10"ならば利用者追加を行っているため別途考慮
                    ' Zs-Bk作業項目_No10
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = (DeviceUserMaxCount - DeviceUserMaxCountEx).ToString()
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = DeviceUserMaxCountEx.ToString()
                ElseIf (m_WizardSetting.AffterSimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server) Then
                    ' Zs-Bk作業項目_No8
                End If

            End If

            ' Server settings on the VLAN path come from DeviceDataB02VLAN, never from the main
            ' data set.
            m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ServerSetting = m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.ServerSetting.Copy

            ' Cleared for every mode, matching the main path.
            m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsPublicUser = False

            ' Zs-Bk作業項目_No03
            m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.BoxOperation = m_WizardSetting.BoxDeleteOption
            ' These are the same two controls the main path sets. Only one of the two routines
            ' runs per load, so they always show the data set that was just written.
            If m_WizardSetting.CanSetBoxDeleteOption = False Then
                txtBoxDeleteOption.Visible = False
                lblBoxDeleteOption.Visible = False
            Else
                txtBoxDeleteOption.Visible = True
                lblBoxDeleteOption.Visible = True
                ' As on the main path, values other than "Delete" and "Public" leave the text box
                ' unchanged.
                If m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.BoxOperation = "Delete" Then
                    txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Delete", "", "")
                ElseIf m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.BoxOperation = "Public" Then
                    txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Public", "", "")
                End If
            End If
        End Sub

    End Class

End Namespace
