' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its SdkLib is V6.1.3's (MfpSdkLib).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports MfpSdkLib = DRADEVIO.bt.psa.v4.SdkLibV613
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
Imports MfpSdkLib = DRADEVIO.bt.psa.v4.SdkLibV65
#End If

Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' The auth restore wizard that AuthRestoreControl opens: the confirm page, then the write of
    ''' the saved auth settings to the device (or the local file), then the result page. Cancel
    ''' closes with DialogResult.Cancel, the last page's button with DialogResult.OK.
    ''' </summary>
    Public Class AuthRestoreWizard
        Inherits System.Windows.Forms.Form

        Private WithEvents pnlHeader_No As New Panel With {.Dock = DockStyle.Top, .Height = 40}
        Private lblTitle_No As New Label With {.Dock = DockStyle.Fill}
        Private WithEvents pnlFooter_No As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Private WithEvents btnNext_Acs As New Button With {.Width = 100, .Top = 8, .Left = 300}
        Private WithEvents btnCancel As New Button With {.Width = 100, .Top = 8, .Left = 410}
        Private pnlPage As New Panel With {.Dock = DockStyle.Fill}

        Private m_HelpFolderPath As String
        Private m_Page As IWizardPanel

        Public Property AuthRestoreSetting() As AuthRestoreSetting
        ''' <summary>The device runs under a vendor key mode.</summary>
        Public Property IsVendorKM() As Boolean
        ''' <summary>The IP filter rules can be set now.</summary>
        Public Property CanIpfilterNow() As Boolean

        Public Sub New(ByVal _HelpFolderPath As String)
            m_HelpFolderPath = _HelpFolderPath
            Me.Name = "AuthRestoreWizard"
            Me.Text = CResource.GetResource("GUI.Main.AuthRestore.AuthRestoreWizard", "", "") ' Restore auth settings
            Me.ClientSize = New Drawing.Size(520, 400)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            pnlHeader_No.Controls.Add(lblTitle_No)
            pnlFooter_No.Controls.Add(btnNext_Acs)
            pnlFooter_No.Controls.Add(btnCancel)
            Me.Controls.Add(pnlPage)
            Me.Controls.Add(pnlFooter_No)
            Me.Controls.Add(pnlHeader_No)
            lblTitle_No.Text = CResource.GetResource("GUI.Main.AuthRestore.AuthRestoreWizard.pnlHeader_No.lblTitle_No", "", "") ' Restore the auth settings saved on this device
            Me.AcceptButton = btnNext_Acs
            Me.CancelButton = btnCancel
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim confirm As New AuthRestoreConfirmPanel
            confirm.AuthRestoreSetting = Me.AuthRestoreSetting
            ShowPage(confirm)
        End Sub

        Private Sub ShowPage(ByVal page As IWizardPanel)
            m_Page = page
            pnlPage.Controls.Clear()
            Dim ctl As Control = CType(page, Control)
            ctl.Dock = DockStyle.Fill
            pnlPage.Controls.Add(ctl)
            btnNext_Acs.Text = page.CaptionNext
            btnNext_Acs.Enabled = page.EnableNext
            btnCancel.Text = If(page.CaptionCancel = String.Empty, CResource.GetResource("GUI.Main.AuthRestore.AuthRestoreWizard.pnlFooter_No.btnCancel", "", ""), page.CaptionCancel)
            btnCancel.Enabled = page.EnableCancel
        End Sub

        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click
            If TypeOf m_Page Is AuthRestoreCompletePanel Then
                Me.DialogResult = DialogResult.OK
                Return
            End If
            WriteAuthSetting()
            Dim complete As New AuthRestoreCompletePanel
            complete.AuthRestoreSetting = Me.AuthRestoreSetting
            ShowPage(complete)
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Me.DialogResult = DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Writes the device's auth settings back through the SdkLib's restore sequence (to the
        ''' local file when the device is managed from one) and keeps its result in the setting.
        ''' </summary>
        Private Sub WriteAuthSetting()
            Dim sequence As IComExecutable
            With Me.AuthRestoreSetting
                If .ManagementInfo.IsLocalFileManagement Then
                    sequence = New CAuthRestoreWriteLocal(.Device, .LogFolderPath, .DataFolderPath, .CryptoKey, True, .CanRestoreReferLicence, .EnableAuthDevice, .EnableAuthDevice)
                Else
                    sequence = New CAuthRestoreWriteSequence(.Device, .LogFolderPath, .DataFolderPath, .CryptoKey, True, .CanRestoreReferLicence, .EnableAuthDevice, .EnableAuthDevice)
                End If
                sequence.DeviceManagementInfo = .ManagementInfo
                sequence.Parent = Me
                Using progress As New MfpSdkLib.Gui.FCommonProgress
                    progress.ComExecutable = sequence
                    progress.ShowDialog(Me)
                End Using
                .EndWithSuccess = sequence.ExecuteResult
                .LastErrorInfo = sequence.LastErrorInfo
                .OpenApiErrorInfo = sequence.LastOpenAPIErrorDetail
                .LogFilename = sequence.LogFileName
                If .EndWithSuccess Then
                    .Device = sequence.Device
                    .ManagementInfo = sequence.DeviceManagementInfo
                End If
            End With
        End Sub

    End Class
End Namespace
