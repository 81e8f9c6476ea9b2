' A panel of radio buttons that lets the user pick one address send mode and reports that choice
' in two ways: as a SendModeType value through the SendModeChanged event, and as a text code
' through GUIToObject. Each radio button's CheckedChanged handler passes its Checked state and its
' enum member to DoCheckChangedEvent, which raises the event only for the button that became
' checked. The compile-time symbols choose which DataObject namespace's CEnumDefine supplies
' SendModeType, so the enum members used below must exist in every one of those variants. Callers
' run InitControl once to attach tooltips and lay out the panel, and use the Enabled properties to
' grey out modes a device does not offer.
#If IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
#End If

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectSendModeProgram

#Region " Event Define for Data Transit "

    ''' <summary>
    ''' Carries the newly selected mode as the enum value, not the text code that GUIToObject
    ''' produces.
    ''' </summary>
    Public Delegate Sub SendModeEventHandler(ByVal sendModeType As SendModeType)

    ''' <summary>
    ''' Raised once per selection change, and only for the radio button that ended up checked.
    ''' </summary>
    Public Event SendModeChanged As SendModeEventHandler

    ''' <summary>
    ''' A WinForms radio button raises CheckedChanged both when it is checked and when it is
    ''' unchecked, so switching from Fax to Ftp fires twice: Fax with False, which is dropped here,
    ''' and Ftp with True, which raises the event with FTP.
    ''' </summary>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendModeType As SendModeType)
        If blnChecked = True Then
            RaiseEvent SendModeChanged(objSendModeType)
        End If
    End Sub

#End Region

    Public Sub ObjectToGUI(ByVal strSendMode As String)

    End Sub

    ''' <summary>
    ''' Writes the text code of the first checked button, tested in the order below, into the
    ''' caller's variable. If no listed button is checked, the ByRef argument keeps whatever value
    ''' the caller passed in.
    ''' </summary>
    Public Sub GUIToObject(ByRef strSendMode As String)
        ' The strings are the codes the caller stores, and some differ from the button names:
        ' SpeedDial yields "Abbr" and Group yields "GroupAbbr".
        If rdoEmail_Acs.Checked = True Then
            strSendMode = "Email"
        ElseIf rdoFtp_Acs.Checked = True Then
            strSendMode = "Ftp"
        ElseIf rdoSmb_Acs.Checked = True Then
            strSendMode = "Smb"
        ElseIf rdoFax_Acs.Checked = True Then
            strSendMode = "Fax"
        ElseIf rdoBox_Acs.Checked = True Then
            strSendMode = "Box"
        ElseIf rdoIfax_Acs.Checked = True Then
            strSendMode = "Ifax"
        ElseIf rdoSpeedDial_Acs.Checked = True Then
            strSendMode = "Abbr"
        ElseIf rdoGroup_Acs.Checked Then
            strSendMode = "GroupAbbr"
        ElseIf rdoNone_Acs.Checked = True Then
            strSendMode = "None"
        ElseIf rdoSipFax_Acs.Checked = True Then
            strSendMode = "SipFax"
        ElseIf rdoIPAddressFax_Acs.Checked = True Then
            strSendMode = "IPAddressFax"
        ElseIf rdoWebDav_Acs.Checked = True Then
            strSendMode = "WebDav"
        End If
    End Sub

    ''' <summary>
    ''' Must run before the control is shown so that every radio button, including the hidden BoxFax
    ''' one, is registered with the shared tooltip through CRadioButton.InitControl.
    ''' </summary>
    Public Sub InitControl(ByRef objToolTip As ToolTip)

        GUI.UserComponent.CRadioButton.InitControl(rdoNone_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoGroup_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoSpeedDial_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoIfax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoSipFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoIPAddressFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoBoxFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoBox_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoSmb_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoFtp_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoFax_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoEmail_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoWebDav_Acs, objToolTip)

        ' BoxFax is hidden here no matter what the BoxFaxEnabled property holds, since that
        ' property changes only Enabled and never Visible.
        rdoBoxFax_Acs.Visible = False

        If rdoBoxFax_Acs.Visible = False Then
            ' Shrinks the scan panel to a fixed 116 pixels to close the gap left by the hidden
            ' BoxFax button. Any change to the panel's buttons or spacing needs this number
            ' revised to match.
            PnlScan.Height = 116
        End If

    End Sub

#Region " Event for Radio Selected (GUI) "

    ''' <summary>
    ''' This and the handlers below all follow one pattern: pass the button's current Checked state
    ''' and its own SendModeType member, so adding a mode means adding a button, a handler with its
    ''' enum member, and a branch in GUIToObject.
    ''' </summary>
    Private Sub rdoBox_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBox_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoBox_Acs.Checked, SendModeType.BOX)
    End Sub

    Private Sub rdoBoxFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBoxFax_Acs.CheckedChanged

    End Sub

    Private Sub rdoEmail_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEmail_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoEmail_Acs.Checked, SendModeType.EMail)
    End Sub

    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoFax_Acs.Checked, SendModeType.Fax)
    End Sub

    Private Sub rdoFtp_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFtp_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoFtp_Acs.Checked, SendModeType.FTP)
    End Sub

    Private Sub rdoGroup_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoGroup_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoGroup_Acs.Checked, SendModeType.GroupAbbr)
    End Sub

    Private Sub rdoIfax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIfax_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoIfax_Acs.Checked, SendModeType.Ifax)
    End Sub

    Private Sub rdoIPAddressFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIPAddressFax_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoIPAddressFax_Acs.Checked, SendModeType.IPAddressFax)
    End Sub

    Private Sub rdoNone_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNone_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoNone_Acs.Checked, SendModeType.None)
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoSipFax_Acs.Checked, SendModeType.SipFax)
    End Sub

    Private Sub rdoSmb_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSmb_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoSmb_Acs.Checked, SendModeType.SMB)
    End Sub

    Private Sub rdoSpeedDial_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpeedDial_Acs.CheckedChanged
        ' The SpeedDial button maps to the Abbr member, matching the "Abbr" text code in
        ' GUIToObject.
        Call DoCheckChangedEvent(rdoSpeedDial_Acs.Checked, SendModeType.Abbr)
    End Sub

    Private Sub rdoWebDav_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoWebDav_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoWebDav_Acs.Checked, SendModeType.WebDav)
    End Sub

#End Region

#Region " Property "

    ''' <summary>
    ''' Each property in this region reads or writes the Enabled state of one radio button, so a
    ''' disabled mode stays visible but cannot be chosen by the user. None of these properties
    ''' clears a checked button when it is disabled.
    ''' </summary>
    Public Property NoneEnabled() As Boolean
        Get
            Return rdoNone_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoNone_Acs.Enabled = value
        End Set
    End Property

    Public Property GroupAbbrEnabled() As Boolean
        Get
            Return rdoGroup_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoGroup_Acs.Enabled = value
        End Set
    End Property

    Public Property SpeedDialEnabled() As Boolean
        Get
            Return rdoSpeedDial_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoSpeedDial_Acs.Enabled = value
        End Set
    End Property

    Public Property IfaxEnabled() As Boolean
        Get
            Return rdoIfax_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoIfax_Acs.Enabled = value
        End Set
    End Property

    Public Property SipFaxEnabled() As Boolean
        Get
            Return rdoSipFax_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoSipFax_Acs.Enabled = value
        End Set
    End Property

    Public Property IPAddressFaxEnabled() As Boolean
        Get
            Return rdoIPAddressFax_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoIPAddressFax_Acs.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Toggling this property has no visible effect after InitControl, because the BoxFax button
    ''' has been hidden there.
    ''' </summary>
    Public Property BoxFaxEnabled() As Boolean
        Get
            Return rdoBoxFax_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoBoxFax_Acs.Enabled = value
        End Set
    End Property
    Public Property BoxEnabled() As Boolean
        Get
            Return rdoBox_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoBox_Acs.Enabled = value
        End Set
    End Property
    Public Property SmbEnabled() As Boolean
        Get
            Return rdoSmb_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoSmb_Acs.Enabled = value
        End Set
    End Property
    Public Property FtpEnabled() As Boolean
        Get
            Return rdoFtp_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoFtp_Acs.Enabled = value
        End Set
    End Property
    Public Property FaxEnabled() As Boolean
        Get
            Return rdoFax_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoFax_Acs.Enabled = value
        End Set
    End Property
    Public Property EmailEnabled() As Boolean
        Get
            Return rdoEmail_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoEmail_Acs.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Disabling WebDav does not change the value GUIToObject returns if its button is already
    ''' checked, because GUIToObject tests only Checked and never Enabled.
    ''' </summary>
    Public Property WebDavEnabled() As Boolean
        Get
            Return rdoWebDav_Acs.Enabled
        End Get

        Set(ByVal value As Boolean)
            rdoWebDav_Acs.Enabled = value
        End Set
    End Property
#End Region

End Class
End Namespace
