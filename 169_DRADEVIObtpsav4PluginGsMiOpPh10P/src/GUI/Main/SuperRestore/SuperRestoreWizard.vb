' Runs the super restore pages inside one panel as a stack: m_Pages holds the pages shown so far,
' the last one is current, and only the current page's OnNextEvent is wired to GoNext. GoNext
' picks the next page from the current page's type and hands it the wizard's current
' CSuperRestoreSetting. This lets the confirm page's choice and the progress page's result travel
' on with the setting. Back pops the current page and shows the previous one again. After every
' change the footer's captions and enabled states are taken from the current page.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' The super restore wizard (FSuperRestoreWizard in the strings): the start page, the choice
    ''' whether to restore, the progress page that writes the saved file back and moves on by
    ''' itself, and the result page. Cancel closes with DialogResult.Cancel; the last page's button,
    ''' or Next after choosing not to restore, with DialogResult.OK.
    ''' </summary>
    Public Class SuperRestoreWizard
        Inherits System.Windows.Forms.Form

        Private pnlHeader_No As New Panel With {.Dock = DockStyle.Top, .Height = 40}
        Private lblTitle_No As New Label With {.Dock = DockStyle.Fill}
        Private pnlFooter_No As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        ''' <summary>
        ''' The footer buttons sit at fixed offsets in the 40-pixel footer; only Back's caption is
        ''' set once, while Next's and Cancel's are set per page in UpdateButtons.
        ''' </summary>
        Private WithEvents btnBack_Acs As New Button With {.Name = "btnBack_Acs", .Width = 100, .Top = 8, .Left = 190}
        Private WithEvents btnNext_Acs As New Button With {.Name = "btnNext_Acs", .Width = 100, .Top = 8, .Left = 300}
        Private WithEvents btnCancel As New Button With {.Name = "btnCancel", .Width = 100, .Top = 8, .Left = 410}
        Private pnlPage As New Panel With {.Dock = DockStyle.Fill}

        ''' <summary>
        ''' Handed to every page; the confirm page's Next replaces it with that page's setting
        ''' before the progress page is built.
        ''' </summary>
        Private m_Setting As CSuperRestoreSetting
        ''' <summary>
        ''' Page history: the last entry is the page on screen, and Back removes it.
        ''' </summary>
        Private m_Pages As New List(Of IWizardPanel)

        Public Sub New(ByVal setting As CSuperRestoreSetting)
            m_Setting = setting
            Me.Name = "FSuperRestoreWizard"
            Me.Text = CResource.GetResource("GUI.Main.SuperRestore.FSuperRestoreWizard", "", "") ' Super restore
            Me.ClientSize = New Drawing.Size(520, 420)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.StartPosition = FormStartPosition.CenterParent
            lblTitle_No.Text = CResource.GetResource("GUI.Main.SuperRestore.FSuperRestoreWizard.pnlHeader_No.lblTitle_No", "", "") ' Restore the settings saved before the last change
            btnBack_Acs.Text = CResource.GetResource("GUI.Main.SuperRestore.FSuperRestoreWizard.pnlFooter_No.btnBack_Acs", "", "")
            pnlHeader_No.Controls.Add(lblTitle_No)
            pnlFooter_No.Controls.AddRange(New Control() {btnBack_Acs, btnNext_Acs, btnCancel})
            ' WinForms docks the last-added control first, so header and footer take their edges
            ' and pnlPage, added first, fills what is left.
            Me.Controls.Add(pnlPage)
            Me.Controls.Add(pnlFooter_No)
            Me.Controls.Add(pnlHeader_No)
            ' Enter clicks Next and Escape clicks Cancel, so keyboard use goes through the same
            ' handlers as the mouse.
            Me.AcceptButton = btnNext_Acs
            Me.CancelButton = btnCancel
        End Sub

        ''' <summary>
        ''' The start page becomes the first entry of m_Pages, so Back stays disabled on it.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim start As New SuperRestoreStartPanel
            start.SuperRestoreSetting = m_Setting
            ShowPage(start)
        End Sub

        Private Sub ShowPage(ByVal page As IWizardPanel)
            ' Unhooks the page being left, so an event from a page no longer shown cannot advance
            ' the wizard.
            If m_Pages.Count > 0 Then RemoveHandler m_Pages(m_Pages.Count - 1).OnNextEvent, AddressOf GoNext
            m_Pages.Add(page)
            AddHandler page.OnNextEvent, AddressOf GoNext
            Dim ctl As Control = CType(page, Control)
            ctl.Dock = DockStyle.Fill
            ' The old page's control leaves the panel but stays in m_Pages, so Back can show it
            ' again.
            pnlPage.Controls.Clear()
            pnlPage.Controls.Add(ctl)
            UpdateButtons()
        End Sub

        Private Sub UpdateButtons()
            Dim page As IWizardPanel = m_Pages(m_Pages.Count - 1)
            ' An empty caption from the page means the wizard's default text from the resources;
            ' Cancel follows the same rule.
            btnNext_Acs.Text = If(page.CaptionNext = String.Empty, CResource.GetResource("GUI.Main.SuperRestore.FSuperRestoreWizard.pnlFooter_No.btnNext_Acs", "", ""), page.CaptionNext)
            btnCancel.Text = If(page.CaptionCancel = String.Empty, CResource.GetResource("GUI.Main.SuperRestore.FSuperRestoreWizard.pnlFooter_No.btnCancel", "", ""), page.CaptionCancel)
            btnNext_Acs.Enabled = page.EnableNext
            ' Back also needs a page before this one, so with one page in the stack it stays
            ' disabled whatever the page asks.
            btnBack_Acs.Enabled = page.EnableBack AndAlso m_Pages.Count > 1
            btnCancel.Enabled = page.EnableCancel
        End Sub

        ''' <summary>
        ''' The page after the current one; the progress page calls it when the restore has ended.
        ''' </summary>
        Private Sub GoNext()
            ' Order is start, confirm, progress, complete; any other current page (the complete
            ' page) closes the dialog with OK.
            Dim page As IWizardPanel = m_Pages(m_Pages.Count - 1)
            If TypeOf page Is SuperRestoreStartPanel Then
                Dim confirm As New SuperRestoreConfirmPanel
                confirm.SuperRestoreSetting = m_Setting
                ShowPage(confirm)
            ElseIf TypeOf page Is SuperRestoreConfirmPanel Then
                m_Setting = CType(page, SuperRestoreConfirmPanel).SuperRestoreSetting
                ' Choosing not to restore closes with OK at once and skips the progress and result
                ' pages.
                If m_Setting.RestoreProcess = CSuperRestoreSetting.ERestoreProcess.WontRestore Then
                    Me.DialogResult = DialogResult.OK
                    Return
                End If
                Dim progress As New SuperRestoreProgressPanel
                progress.SuperRestoreSetting = m_Setting
                ShowPage(progress)
            ElseIf TypeOf page Is SuperRestoreProgressPanel Then
                Dim complete As New SuperRestoreCompletePanel
                complete.SuperRestoreSetting = m_Setting
                ShowPage(complete)
            Else
                Me.DialogResult = DialogResult.OK
            End If
        End Sub

        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click
            GoNext()
        End Sub

        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
            ' The previous page is popped too because ShowPage pushes it again, e.g. [start,
            ' confirm] becomes [start], then [], then [start] with start hooked.
            RemoveHandler m_Pages(m_Pages.Count - 1).OnNextEvent, AddressOf GoNext
            m_Pages.RemoveAt(m_Pages.Count - 1)
            Dim page As IWizardPanel = m_Pages(m_Pages.Count - 1)
            m_Pages.RemoveAt(m_Pages.Count - 1)
            ShowPage(page)
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            ' Setting DialogResult closes the modal dialog; anything but OK makes the caller treat
            ' the run as cancelled.
            Me.DialogResult = DialogResult.Cancel
        End Sub

    End Class
End Namespace
