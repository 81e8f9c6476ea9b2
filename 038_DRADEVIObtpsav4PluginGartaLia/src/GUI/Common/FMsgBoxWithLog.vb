' Shows a message with an OK button and a button that opens the given log file in the program the
' system associates with it. The log button is enabled only when the file exists at construction,
' and the click checks again before opening it.
Namespace GUI.Common
    ''' <summary>
    ''' A message with OK and a button that opens the log file the message refers to.
    ''' </summary>
    Public Class FMsgBoxWithLog
        Inherits System.Windows.Forms.Form

        Private lblMessage As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(12)}
        ''' <summary>
        ''' With RightToLeft flow, the first button added (OK) sits at the right edge, and Show log
        ''' sits to its left.
        ''' </summary>
        Private pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        Private WithEvents btnOK As New Button With {.DialogResult = DialogResult.OK}
        Private WithEvents btnShowLog As New Button With {.AutoSize = True}
        Private m_LogFileName As String

        Public Sub New(ByVal strTitle As String, ByVal strMessage As String, ByVal strLogFileName As String)
            m_LogFileName = strLogFileName
            Me.Text = strTitle
            Me.ClientSize = New Drawing.Size(420, 160)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.StartPosition = FormStartPosition.CenterParent
            lblMessage.Text = strMessage
            btnOK.Text = Library.CResource.GetResource("GUI.Common.FMsgBoxWithLog.btnOK", "", "")           ' OK
            btnShowLog.Text = Library.CResource.GetResource("GUI.Common.FMsgBoxWithLog.btnShowLog", "", "") ' Show log
            btnShowLog.Enabled = IO.File.Exists(strLogFileName)
            pnlButtons.Controls.Add(btnOK)
            pnlButtons.Controls.Add(btnShowLog)
            Me.Controls.Add(lblMessage)
            ' pnlButtons is added after lblMessage, so WinForms docks it first at the bottom, and
            ' the Fill label takes the remaining space.
            Me.Controls.Add(pnlButtons)
            Me.AcceptButton = btnOK
        End Sub

        Private Sub btnShowLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowLog.Click
            ' The file is checked again because it can be removed between construction and the
            ' click; Process.Start throws on a missing file.
            If IO.File.Exists(m_LogFileName) Then Process.Start(m_LogFileName)
        End Sub

    End Class
End Namespace
