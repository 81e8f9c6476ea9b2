' 172's speed-dial send-mode choice, compiled by 173 (IOPPH20PLUGIN, V3.4), 174 (IT5PH33PLUGIN, V6.7), 038 (GARTALIA, V4.2), 176 (IT5PH42PLUGIN, V6.1.3), 171 (ICARUSPH10PLUGIN, V6.5), 001 (AMRPH10PLUGIN, V4.1) and 035 (DENEBRENNEVOPH10PLUGIN, V7.1) too: MfpData is the device data.
#If IOPPH20PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf GARTALIA Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#ElseIf IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf AMRPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#End If

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Offers the send mode of a speed dial as a set of radio buttons, moves it to and from its string
''' name, and raises SendModeChanged with the matching SendModeType whenever a mode becomes checked.
''' The MfpData alias, chosen by build symbol, decides which data version's enum that is. Call
''' InitControl with the tooltip, then ObjectToGUI to load and GUIToObject to store.
''' </summary>
Public Class UCtlSelectSendModeSpeedDial
    Inherits System.Windows.Forms.UserControl

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Handlers receive the enum value of the mode that has just become checked.
    ''' </summary>
    Public Delegate Sub SendModeEventHandler(ByVal sendModeType As MfpData.Device.Common.CEnumDefine.SendModeType)

    Public Event SendModeChanged As SendModeEventHandler

    ''' <summary>
    ''' CheckedChanged fires both on the button that turns off and on the one that turns on. Raising
    ''' only when Checked is True gives one event per switch: going from Email to Fax, the Email
    ''' handler passes False and stays silent, and the Fax handler raises Fax.
    ''' </summary>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendModeType As MfpData.Device.Common.CEnumDefine.SendModeType)
        If blnChecked Then
            RaiseEvent SendModeChanged(objSendModeType)
        End If
    End Sub

    ''' <summary>
    ''' Names must match exactly, case included; an empty or unknown name leaves the current
    ''' selection as it is. Checking a button that was not checked fires its CheckedChanged, so
    ''' loading also raises SendModeChanged.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal strSendMode As String)
        Select Case strSendMode
            Case "Email"
                rdoEmail_Acs.Checked = True
            Case "Ftp"
                rdoFtp_Acs.Checked = True
            Case "Smb"
                rdoSmb_Acs.Checked = True
            Case "Fax"
                rdoFax_Acs.Checked = True
            Case "Box"
                rdoBox_Acs.Checked = True
            Case "Ifax"
                rdoIfax_Acs.Checked = True
            Case "SipFax"
                rdoSipFax_Acs.Checked = True
            Case "IPAddressFax"
                rdoIPAddressFax_Acs.Checked = True
            Case "WebDav"
                rdoWebDav_Acs.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' The first checked button in this order decides the name. When none is checked, strSendMode
    ''' keeps the value the caller passed in. The nine names round-trip with ObjectToGUI; BoxFax has
    ''' no name in either method.
    ''' </summary>
    Public Sub GUIToObject(ByRef strSendMode As String)
        If rdoEmail_Acs.Checked Then
            strSendMode = "Email"
        ElseIf rdoFtp_Acs.Checked Then
            strSendMode = "Ftp"
        ElseIf rdoSmb_Acs.Checked Then
            strSendMode = "Smb"
        ElseIf rdoFax_Acs.Checked Then
            strSendMode = "Fax"
        ElseIf rdoBox_Acs.Checked Then
            strSendMode = "Box"
        ElseIf rdoIfax_Acs.Checked Then
            strSendMode = "Ifax"
        ElseIf rdoSipFax_Acs.Checked Then
            strSendMode = "SipFax"
        ElseIf rdoIPAddressFax_Acs.Checked Then
            strSendMode = "IPAddressFax"
        ElseIf rdoWebDav_Acs.Checked Then
            strSendMode = "WebDav"
        End If

    End Sub

    ''' <summary>
    ''' All ten buttons go through CRadioButton.InitControl with the same tooltip, BoxFax included,
    ''' and BoxFax is then hidden.
    ''' </summary>
    Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoEmail_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoFtp_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoSmb_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoIPAddressFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoSipFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoIfax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoBox_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoBoxFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoWebDav_Acs, objToolTip)

        rdoBoxFax_Acs.Visible = False

    End Sub

    ''' <summary>
    ''' Each handler passes its own button's Checked state and enum value, so the event reports the
    ''' newly chosen mode only.
    ''' </summary>
    Private Sub rdoBox_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBox_Acs.CheckedChanged
        DoCheckChangedEvent(rdoBox_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.Box)
    End Sub

    ''' <summary>
    ''' Left empty, so checking BoxFax raises no SendModeChanged.
    ''' </summary>
    Private Sub rdoBoxFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBoxFax_Acs.CheckedChanged
    End Sub

    Private Sub rdoEmail_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEmail_Acs.CheckedChanged

        DoCheckChangedEvent(rdoEmail_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.Email)

    End Sub

    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoFax_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.Fax)
    End Sub

    Private Sub rdoFtp_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFtp_Acs.CheckedChanged
        DoCheckChangedEvent(rdoFtp_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.Ftp)
    End Sub

    Private Sub rdoIfax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIfax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoIfax_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.Ifax)
    End Sub

    Private Sub rdoIPAddressFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIPAddressFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoIPAddressFax_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.IPAddressFax)
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoSipFax_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.SipFax)
    End Sub

    Private Sub rdoSmb_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSmb_Acs.CheckedChanged
        DoCheckChangedEvent(rdoSmb_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.Smb)
    End Sub

    Private Sub rdoWebDav_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWebDav_Acs.CheckedChanged
        DoCheckChangedEvent(rdoWebDav_Acs.Checked, MfpData.Device.Common.CEnumDefine.SendModeType.WebDav)
    End Sub

    ''' <summary>
    ''' Each of these properties mirrors the Enabled state of one button. Disabling a button does
    ''' not uncheck it, so GUIToObject can still return a mode whose button is disabled.
    ''' </summary>
    Public Property IfaxEnabled() As Boolean
        Get
            Return Me.rdoIfax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoIfax_Acs.Enabled = value
        End Set
    End Property
    Public Property SipFaxEnabled() As Boolean
        Get
            Return Me.rdoSipFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoSipFax_Acs.Enabled = value
        End Set
    End Property
    Public Property IPAddressFaxEnabled() As Boolean
        Get
            Return Me.rdoIPAddressFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoIPAddressFax_Acs.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Changes only Enabled; the button stays hidden because InitControl sets Visible to False.
    ''' </summary>
    Public Property BoxFaxEnabled() As Boolean
        Get
            Return Me.rdoBoxFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoBoxFax_Acs.Enabled = value
        End Set
    End Property
    Public Property BoxEnabled() As Boolean
        Get
            Return Me.rdoBox_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoBox_Acs.Enabled = value
        End Set
    End Property
    Public Property SmbEnabled() As Boolean
        Get
            Return Me.rdoSmb_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoSmb_Acs.Enabled = value
        End Set
    End Property
    Public Property FtpEnabled() As Boolean
        Get
            Return Me.rdoFtp_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoFtp_Acs.Enabled = value
        End Set
    End Property
    Public Property FaxEnabled() As Boolean
        Get
            Return Me.rdoFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoFax_Acs.Enabled = value
        End Set
    End Property
    Public Property EmailEnabled() As Boolean
        Get
            Return Me.rdoEmail_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoEmail_Acs.Enabled = value
        End Set
    End Property

    Public Property WebDavEnabled() As Boolean
        Get
            Return Me.rdoWebDav_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.rdoWebDav_Acs.Enabled = value
        End Set
    End Property
End Class
End Namespace
