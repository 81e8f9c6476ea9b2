' Shows a fixed-size dialog for a file import, builds its controls in code, and takes each
' control's text from a resource named after that control. The caller passes which entry kinds the
' file holds, and only the matching groups are enabled. After the dialog closes with OK, the
' caller reads the user's choices through the read-only properties.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.Controls
    ''' <summary>
    ''' The option dialog of an address-book file import (CFileAccess), shown when the file holds
    ''' IP address fax, SIP fax, FTP or WebDAV entries: the device type of the fax entries, passive
    ''' mode and proxy for FTP, SSL and proxy for WebDAV. Only the groups of the kinds the file
    ''' holds are enabled.
    ''' </summary>
    Public Class FFileImportOptionSetting
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Mono starts checked, so DeviceType gives Monochrome unless the user picks the color
        ''' button. Both radio buttons sit directly on the form, which makes them one exclusive
        ''' group.
        ''' </summary>
        Friend rdoDeviceTypeMono_Acs As New RadioButton With {.Name = "rdoDeviceTypeMono_Acs", .Left = 12, .Top = 12, .Width = 200, .Checked = True}
        Friend rdoDeviceTypeColor_Acs As New RadioButton With {.Name = "rdoDeviceTypeColor_Acs", .Left = 12, .Top = 36, .Width = 200}
        Friend chkFtpPasv_Acs As New CheckBox With {.Name = "chkFtpPasv_Acs", .Left = 12, .Top = 64, .Width = 200}
        Friend chkFtpProxy_Acs As New CheckBox With {.Name = "chkFtpProxy_Acs", .Left = 12, .Top = 88, .Width = 200}
        Friend chkWebDAVSsl_Acs As New CheckBox With {.Name = "chkWebDAVSsl_Acs", .Left = 12, .Top = 116, .Width = 200}
        Friend chkWebDAVProxy_Acs As New CheckBox With {.Name = "chkWebDAVProxy_Acs", .Left = 12, .Top = 140, .Width = 200}
        ''' <summary>
        ''' Each button's DialogResult closes the modal dialog with that result when clicked, so
        ''' neither button needs a Click handler.
        ''' </summary>
        Friend btnOK As New Button With {.Name = "btnOK", .Left = 116, .Top = 172, .DialogResult = DialogResult.OK}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 200, .Top = 172, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal blnSipFax As Boolean, ByVal blnIPAddressFax As Boolean, ByVal blnFtp As Boolean, ByVal blnWebDAV As Boolean)
            Me.Name = "FFileImportOptionSetting"
            Me.Text = _ParameterInfo.MessageBoxTitle
            Me.ClientSize = New Drawing.Size(290, 208)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            For Each control As Control In New Control() {rdoDeviceTypeMono_Acs, rdoDeviceTypeColor_Acs, chkFtpPasv_Acs, chkFtpProxy_Acs, chkWebDAVSsl_Acs, chkWebDAVProxy_Acs, btnOK, btnCancel}
                ' The resource key is the form path plus the control name, for example
                ' "GUI.Main.Controls.FFileImportOptionSetting.chkFtpPasv_Acs".
                control.Text = CResource.GetResource("GUI.Main.Controls.FFileImportOptionSetting." & control.Name, "", "")
                Me.Controls.Add(control)
            Next
            ' The device type applies to both fax kinds, so the pair is enabled when either SIP
            ' fax or IP address fax entries are present.
            rdoDeviceTypeMono_Acs.Enabled = blnSipFax OrElse blnIPAddressFax
            rdoDeviceTypeColor_Acs.Enabled = rdoDeviceTypeMono_Acs.Enabled
            chkFtpPasv_Acs.Enabled = blnFtp
            chkFtpProxy_Acs.Enabled = blnFtp
            chkWebDAVSsl_Acs.Enabled = blnWebDAV
            chkWebDAVProxy_Acs.Enabled = blnWebDAV
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
        End Sub

        Public ReadOnly Property DeviceType() As CEnumDefine.TargetModelType
            Get
                ' Color is returned only when its button is checked. With the group disabled, the
                ' user cannot change the default, so the result stays Monochrome.
                Return If(rdoDeviceTypeColor_Acs.Checked, CEnumDefine.TargetModelType.Color, CEnumDefine.TargetModelType.Monochrome)
            End Get
        End Property

        ''' <summary>
        ''' The user cannot tick a disabled box, so each flag reads False for a kind the file does
        ''' not hold.
        ''' </summary>
        Public ReadOnly Property FtpPASV() As Boolean
            Get
                Return chkFtpPasv_Acs.Checked
            End Get
        End Property

        Public ReadOnly Property FtpProxy() As Boolean
            Get
                Return chkFtpProxy_Acs.Checked
            End Get
        End Property

        Public ReadOnly Property WebDAVSsl() As Boolean
            Get
                Return chkWebDAVSsl_Acs.Checked
            End Get
        End Property

        Public ReadOnly Property WebDAVProxy() As Boolean
            Get
                Return chkWebDAVProxy_Acs.Checked
            End Get
        End Property
    End Class
End Namespace
