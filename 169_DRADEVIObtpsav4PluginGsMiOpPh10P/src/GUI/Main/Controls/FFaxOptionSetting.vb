' A modal dialog whose two read-only properties turn radio button choices into a send mode and a
' model type. The fax and SIP fax buttons form one group, and the mono and colour buttons form
' another inside grpDeviceTypeSelect. The group starts disabled and is enabled only while SIP fax
' is checked. OK and Cancel close through their DialogResult values without handlers, so the
' caller reads SendMode and DeviceType after ShowDialog returns OK.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.Controls
    ''' <summary>
    ''' The option dialog of a fax address import (CFileAccess): whether the imported fax entries
    ''' stay fax or become SIP fax, and for SIP fax the device type (monochrome or colour).
    ''' </summary>
    Public Class FFaxOptionSetting
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' rdoFax_Acs starts checked, so SendMode returns Fax unless the user picks SIP fax.
        ''' </summary>
        Friend rdoFax_Acs As New RadioButton With {.Name = "rdoFax_Acs", .Left = 12, .Top = 12, .Width = 200, .Checked = True}
        Friend WithEvents rdoSipFax_Acs As New RadioButton With {.Name = "rdoSipFax_Acs", .Left = 12, .Top = 36, .Width = 200}
        Friend grpDeviceTypeSelect As New GroupBox With {.Name = "grpDeviceTypeSelect", .Left = 12, .Top = 64, .Width = 260, .Height = 72, .Enabled = False}
        ''' <summary>
        ''' The mono button starts checked, so DeviceType returns Monochrome until colour is picked.
        ''' </summary>
        Friend rdoDeviceTypeMono_Acs As New RadioButton With {.Name = "rdoDeviceTypeMono_Acs", .Left = 12, .Top = 18, .Width = 200, .Checked = True}
        Friend rdoDeviceTypeColor_Acs As New RadioButton With {.Name = "rdoDeviceTypeColor_Acs", .Left = 12, .Top = 42, .Width = 200}
        Friend btnOK As New Button With {.Name = "btnOK", .Left = 116, .Top = 148, .DialogResult = DialogResult.OK}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 200, .Top = 148, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal _ParameterInfo As CParameterInfo)
            Me.Name = "FFaxOptionSetting"
            Me.Text = _ParameterInfo.MessageBoxTitle
            Me.ClientSize = New Drawing.Size(290, 184)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            rdoFax_Acs.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.rdoFax_Acs", "", "")
            rdoSipFax_Acs.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.rdoSipFax_Acs", "", "")
            grpDeviceTypeSelect.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.grpDeviceTypeSelect", "", "")
            rdoDeviceTypeMono_Acs.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.rdoDeviceTypeMono_Acs", "", "")
            rdoDeviceTypeColor_Acs.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.rdoDeviceTypeColor_Acs", "", "")
            btnOK.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.btnOK", "", "")
            btnCancel.Text = CResource.GetResource("GUI.Main.Controls.FFaxOptionSetting.btnCancel", "", "")
            ' Placing these two buttons inside the group box makes them a radio group of their
            ' own, so checking one never unchecks the fax or SIP fax choice.
            grpDeviceTypeSelect.Controls.AddRange(New Control() {rdoDeviceTypeMono_Acs, rdoDeviceTypeColor_Acs})
            Me.Controls.AddRange(New Control() {rdoFax_Acs, rdoSipFax_Acs, grpDeviceTypeSelect, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
        End Sub

        ''' <summary>The device type applies to SIP fax alone.</summary>
        Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoSipFax_Acs.CheckedChanged
            ' Disabling the group also disables its buttons but keeps their checked state, so a
            ' colour choice made under SIP fax survives switching back to fax.
            grpDeviceTypeSelect.Enabled = rdoSipFax_Acs.Checked
        End Sub

        Public ReadOnly Property SendMode() As CEnumDefine.SendModeType
            Get
                Return If(rdoSipFax_Acs.Checked, CEnumDefine.SendModeType.SipFax, CEnumDefine.SendModeType.Fax)
            End Get
        End Property

        Public ReadOnly Property DeviceType() As CEnumDefine.TargetModelType
            Get
                ' This is read from the buttons even while the group is disabled. For example, fax
                ' chosen after colour was checked still returns Color, so DeviceType alone does
                ' not show that SIP fax was chosen.
                Return If(rdoDeviceTypeColor_Acs.Checked, CEnumDefine.TargetModelType.Color, CEnumDefine.TargetModelType.Monochrome)
            End Get
        End Property
    End Class
End Namespace
