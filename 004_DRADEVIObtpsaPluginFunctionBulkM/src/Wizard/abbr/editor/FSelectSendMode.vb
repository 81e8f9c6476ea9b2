' A dialog for choosing a send mode from a set of radio buttons and, for only two of those modes,
' a color or mono setting. Load wires one shared handler to all ten mode buttons and then selects
' fax as the default. Each time a mode is checked, the handler stores that button's Tag string as
' the current mode and enables the color group only for the listed modes. Callers read SendMode
' and IsModelColor after the dialog closes with OK.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common

Namespace Wizard.abbr.editor
Public Class FSelectSendMode

    ''' <summary>
    ''' Mode buttons for which the color/mono group is enabled; Load fills it with the IP-address
    ''' fax and SIP fax buttons.
    ''' </summary>
    Private ModelEnableTalbe As New ArrayList

    Private Sub FSelectSendMode_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Global.DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common.CUtil.InitFormStyle(Me)

        Global.DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.SetResource(Me, ToolTip1)
        ModelEnableTalbe.Add(rdoIPAddressFax_Acs)
        ModelEnableTalbe.Add(rdoSipFax_Acs)
        ' Removing a handler that is not attached does nothing, so removing before adding leaves
        ' each button with exactly one subscription even if Load runs again.
        RemoveHandler rdoBox_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoEmail_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoIPFaxT38_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoFax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoFtp_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoIfax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoIPAddressFax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoSipFax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoSmb_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        RemoveHandler rdoWebDAV_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoBox_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoEmail_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoIPFaxT38_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoFax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoFtp_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoIfax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoIPAddressFax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoSipFax_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoSmb_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        AddHandler rdoWebDAV_Acs.CheckedChanged, AddressOf sendMode_CheckedChanged
        ' Fax is checked only after the handlers are attached, so a change of state runs the
        ' handler and records fax's Tag; the next two lines then set the default of a disabled
        ' group with mono selected.
        rdoFax_Acs.Checked = True
        grpTargetModel.Enabled = False
        rdoMono_Acs.Checked = True

    End Sub

    Private Sub sendMode_CheckedChanged(sender As Object, e As EventArgs)
        ' The button being unchecked also raises CheckedChanged, so only the newly checked one is
        ' acted on.
        If DirectCast(sender, RadioButton).Checked Then
            ' For example, checking SIP fax enables the group, while checking FTP disables it and
            ' resets to mono, so IsModelColor reads False.
            grpTargetModel.Enabled = ModelEnableTalbe.Contains(DirectCast(sender, RadioButton))
            ' Convert.ToString turns a missing Tag into an empty string.
            m_CurrentSendMode = Convert.ToString(DirectCast(sender, Control).Tag)
            If grpTargetModel.Enabled = False Then
                rdoMono_Acs.Checked = True
            End If
        End If
    End Sub

    Public Property IsModelColor() As Boolean
        Get
            Return rdoColor_Acs.Checked
        End Get
        Set(ByVal value As Boolean)
            rdoColor_Acs.Checked = value
            ' Mono is set to the opposite of color, so the setter leaves one of the pair checked
            ' for either value passed.
            rdoMono_Acs.Checked = Not rdoColor_Acs.Checked
        End Set
    End Property
    ''' <summary>
    ''' Returned as the mode until a mode button's handler has run.
    ''' </summary>
    Private m_CurrentSendMode As String = "Fax"
    Public ReadOnly Property SendMode() As String

        Get
            Return m_CurrentSendMode
        End Get
    End Property

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Returning OK tells the caller of ShowDialog that SendMode and IsModelColor hold the
        ' user's choice.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Public Property HelpNamespace() As String
        Get
            Return Me.HelpProvider1.HelpNamespace
        End Get
        Set(value As String)
            Me.HelpProvider1.HelpNamespace = value
        End Set
    End Property

    Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Shows the help file set through HelpNamespace, using the navigator and keyword that the
        ' help provider holds for this form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpNavigator(Me), Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
