' Plug-ins 171, 174, 035 and 176 compile this file too, with ICARUSPH10PLUGIN, IT5PH33PLUGIN, DENEBRENNEVOPH10PLUGIN or IT5PH42PLUGIN defined: their SdkLibs are V6.5, V6.7, V7.1 and V6.1.3.
#If ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV65
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV67
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV613
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV71
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV62
#End If

Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' The change-auth-mode wizard that CWizardControl opens: the mode page, then the page that
    ''' shows the change and builds the new auth settings, whose Next writes them to the device (or
    ''' the local file). A successful write closes with DialogResult.OK, Cancel with
    ''' DialogResult.Cancel; a failed write stays on the last page.
    ''' </summary>
    Public Class FWizardMain
        Inherits System.Windows.Forms.Form

        Private pnlHeader_No As New Panel With {.Dock = DockStyle.Top, .Height = 40}
        Private lblProcess_No As New Label With {.Dock = DockStyle.Fill}
        Private pnlFooter_No As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Private WithEvents btnBack_Acs As New Button With {.Name = "btnBack_Acs", .Width = 100, .Top = 8, .Left = 270}
        Private WithEvents btnNext_Acs As New Button With {.Name = "btnNext_Acs", .Width = 100, .Top = 8, .Left = 380}
        Private WithEvents btnCancel As New Button With {.Name = "btnCancel", .Width = 100, .Top = 8, .Left = 490}
        Private pnlPage As New Panel With {.Dock = DockStyle.Fill}

        Private m_HelpFolderPath As String
        Private m_Page As IWizardPanel

        ''' <summary>
        ''' Must be set before the form is shown. ShowPage hands it to each page, and
        ''' btnNext_Acs_Click reads MessageBoxTitle from it.
        ''' </summary>
        Public Property WizardSetting() As CWizardSetting

        Public Sub New(ByVal _HelpFolderPath As String)
            m_HelpFolderPath = _HelpFolderPath
            Me.Name = "FWizardMain"
            Me.Text = CResource.GetResource("GUI.Main.ChangeAuthMode.FWizardMain", "", "") ' Change auth mode
            Me.ClientSize = New Drawing.Size(600, 420)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            pnlHeader_No.Controls.Add(lblProcess_No)
            pnlFooter_No.Controls.AddRange(New Control() {btnBack_Acs, btnNext_Acs, btnCancel})
            ' pnlPage is added first so it fills the space the footer and header leave, because
            ' WinForms docks the last added control first.
            Me.Controls.Add(pnlPage)
            Me.Controls.Add(pnlFooter_No)
            Me.Controls.Add(pnlHeader_No)
            lblProcess_No.Text = CResource.GetResource("GUI.Main.ChangeAuthMode.FWizardMain.pnlHeader_No.lblProcess_No", "", "")
            btnBack_Acs.Text = CResource.GetResource("GUI.Main.ChangeAuthMode.FWizardMain.pnlFooter_No.btnBack_Acs", "", "")
            Me.AcceptButton = btnNext_Acs
            Me.CancelButton = btnCancel
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' The wizard always starts on the mode page.
            ShowPage(New ChangeAuthModeSelectModePanel)
        End Sub

        Private Sub ShowPage(ByVal page As IWizardPanel)
            ' The old page is unsubscribed first, so its button events no longer drive this form's
            ' buttons once it is gone.
            If m_Page IsNot Nothing Then RemoveHandler m_Page.OnButtonEnableChanged, AddressOf ShowButtons
            m_Page = page
            ' Each page gets the wizard's current setting. After DoNext the form takes the setting
            ' back from the page, so changes flow through the page in both directions.
            page.WizardSetting = Me.WizardSetting
            AddHandler page.OnButtonEnableChanged, AddressOf ShowButtons
            pnlPage.Controls.Clear()
            Dim ctl As Control = CType(page, Control)
            ctl.Dock = DockStyle.Fill
            pnlPage.Controls.Add(ctl)
            ' Sets the footer once for the new page. After that the page asks for a refresh
            ' through OnButtonEnableChanged.
            ShowButtons()
        End Sub

        Private Sub ShowButtons()
            ' An empty caption means the default text from the resources; the Cancel caption below
            ' follows the same rule.
            btnNext_Acs.Text = If(m_Page.CaptionNext = String.Empty, CResource.GetResource("GUI.Main.ChangeAuthMode.FWizardMain.pnlFooter_No.btnNext_Acs", "", ""), m_Page.CaptionNext)
            btnNext_Acs.Enabled = m_Page.EnableNext
            btnBack_Acs.Enabled = m_Page.EnableBack
            btnCancel.Text = If(m_Page.CaptionCancel = String.Empty, CResource.GetResource("GUI.Main.ChangeAuthMode.FWizardMain.pnlFooter_No.btnCancel", "", ""), m_Page.CaptionCancel)
            btnCancel.Enabled = m_Page.EnableCancel
        End Sub

        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click
            ' DoNext False leaves the wizard on the same page, with nothing taken back and nothing
            ' written.
            If Not m_Page.DoNext(Me.WizardSetting.MessageBoxTitle) Then Return
            ' Taken back before moving on, so the next page and the write both see what this page
            ' set.
            Me.WizardSetting = m_Page.WizardSetting
            ' Next on the mode page only moves on to the write-start page. Next on any other page
            ' writes.
            If TypeOf m_Page Is ChangeAuthModeSelectModePanel Then
                ShowPage(New ChangeAuthModeWriteStartPanel)
                Return
            End If
            WriteAuthSetting()
            ' On failure the error box is shown and the wizard stays on the write page, so Next
            ' can be tried again or Cancel pressed.
            If Me.WizardSetting.EndWithSuccess Then
                Me.DialogResult = DialogResult.OK
            Else
                Dim msg As New CMessageBox(Me.WizardSetting.MessageBoxTitle)
                msg.ShowErrorMsg("Message_WriteError", "")
            End If
        End Sub

        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
            ' Back always builds a fresh mode page. That page shows the setting as the later page
            ' left it, not the state of the earlier page object.
            ShowPage(New ChangeAuthModeSelectModePanel)
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Me.DialogResult = DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Writes the device with its new auth settings through the SdkLib's change-auth-mode
        ''' sequence (to the local file when the device is managed from one) and keeps its result
        ''' in the setting.
        ''' </summary>
        Private Sub WriteAuthSetting()
            Dim sequence As IComExecutable
            ' The build's plug-in symbol decides which pair of sequence constructors is compiled.
            ' Everything after the choice runs the same way in every build.
            With Me.WizardSetting
#If DENEBRENNEVOPH10PLUGIN Then
                ' SdkLib 163's sequences take the VLAN flag too.
                If .ManagementInfo.IsLocalFileManagement Then
                    sequence = New CChangeAuthModeWriteLocal(.Device, .LogFolderPath, .DataFolderPath, .CryptoKey, .IsVLAN_Detail)
                Else
                    sequence = New CChangeAuthModeWriteSequence(.Device, .LogFolderPath, .DataFolderPath, .CryptoKey, .IsVLAN_Detail)
                End If
#Else
                ' Local file management writes to the file; otherwise the device is written.
                If .ManagementInfo.IsLocalFileManagement Then
                    sequence = New CChangeAuthModeWriteLocal(.Device, .LogFolderPath, .DataFolderPath, .CryptoKey)
                Else
                    sequence = New CChangeAuthModeWriteSequence(.Device, .LogFolderPath, .DataFolderPath, .CryptoKey)
                End If
#End If
                ' The sequence gets the management info and this form as its parent before it
                ' runs.
                sequence.DeviceManagementInfo = .ManagementInfo
                sequence.Parent = Me
                ' The modal progress dialog runs the sequence, and its result is read only after
                ' the dialog has closed.
                Using progress As New SdkLib.Gui.FCommonProgress
                    progress.ComExecutable = sequence
                    progress.ShowDialog(Me)
                End Using
                ' Result, OpenAPI detail and log file name are stored whether or not the write
                ' succeeded.
                .EndWithSuccess = sequence.ExecuteResult
                .OpenApiErrorInfo = sequence.LastOpenAPIErrorDetail
                .LogFilename = sequence.LogFileName
                ' Only a successful write replaces the device and its management info. After a
                ' failure both keep their earlier values, so a retry starts from the same data.
                If .EndWithSuccess Then
                    .Device = sequence.Device
                    .ManagementInfo = sequence.DeviceManagementInfo
                End If
            End With
        End Sub

    End Class
End Namespace
