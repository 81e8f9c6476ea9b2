' Edits one or more account tracks in a single dialog. Load shows in each box the value the tracks
' share. OK checks the key, then writes every non-empty box into each track in place and stores
' the sync choice in IsSync. The caller sets EditTrackList, KeyList, PasswordOnly and the mode
' flags before showing it; Cancel closes through its DialogResult and changes nothing.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

Namespace Wizard.track.editor
    ''' <summary>
    ''' The account-track editor of the bulk track wizard, in the shortest form its page calls: the
    ''' track (the same track on several devices, or a new one) with its name, password, information
    ''' and synchronisation. Where only passwords identify tracks the password is the key. A field the
    ''' tracks differ in shows empty and keeps each track's value unless one is typed; a key must be
    ''' given for a single or new track and must not be another track's.
    ''' </summary>
    Public Class FTrackEdit
        Inherits Form

        Friend WithEvents txtTrackName As New TextBox With {.Name = "txtTrackName"}
        Friend WithEvents txtPassword As New TextBox With {.Name = "txtPassword"}
        Friend WithEvents txtTrackInfomation As New TextBox With {.Name = "txtTrackInfomation"}
        Friend WithEvents chkSync As New CheckBox With {.Name = "chkSync"}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK"}
        Friend WithEvents btnCancel As New Button With {.Name = "btnCancel", .DialogResult = DialogResult.Cancel}
        Friend WithEvents ToolTip1 As New ToolTip
        Friend WithEvents HelpProvider1 As New HelpProvider

        ''' <summary>
        ''' Also makes the key required when more than one track is edited, and forces and locks the
        ''' sync mark.
        ''' </summary>
        Public Property IsAppendMode() As Boolean
        Public Property IsNew() As Boolean
        Public Property IsSync() As Boolean
        Public Property PasswordOnly() As Boolean
        Public Property TargetDeviceList() As v3.DataObjectV30B.CDeviceList
        Public Property MaintenanceDeviceCount() As Integer
        Public Property EditTrackList() As CTrackInfoCollection
        Public Property OriginalTrackList() As CTrackInfoCollection
        ''' <summary>The keys (names, or passwords) the other tracks use.</summary>
        Public Property KeyList() As ArrayList
        Public Property DigitsStatus() As common.CUtil.e_DigitsStatus
        Public Property FuctionLimitStyle() As common.CUtil.FunctinLimitTypeEnum
        Public Property AppOption() As CAppOption
        Private m_Validator As DataCheck.CValidator

        Public Sub SetValidateObject(ByVal oValidator As DataCheck.CValidator)
            m_Validator = oValidator
        End Sub

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ' Three rows of 30 pixels from 12 leave top at 102: the sync box sits there, the
            ' buttons at 136, and the client area is 172 high.
            Dim top As Integer = 12
            For Each row As KeyValuePair(Of String, TextBox) In New KeyValuePair(Of String, TextBox)() { _
                    New KeyValuePair(Of String, TextBox)("lblTrackName_Acs", txtTrackName), _
                    New KeyValuePair(Of String, TextBox)("lblPassword", txtPassword), _
                    New KeyValuePair(Of String, TextBox)("lblTrackInfomation", txtTrackInfomation)}
                Controls.Add(New Label With {.Name = row.Key, .Location = New Point(12, top + 3), .Size = New Size(150, 20)})
                row.Value.Location = New Point(170, top)
                row.Value.Size = New Size(240, 22)
                Controls.Add(row.Value)
                top += 30
            Next
            chkSync.Location = New Point(170, top)
            chkSync.Size = New Size(240, 22)
            btnOK.Location = New Point(250, top + 34)
            btnCancel.Location = New Point(335, top + 34)
            Controls.AddRange(New Control() {chkSync, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
            ClientSize = New Size(425, top + 70)
        End Sub

        Private Sub FTrackEdit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            common.CUtil.InitFormStyle(Me)
            Resource.CResourceUtility.SetResource(Me, ToolTip1)
            txtTrackName.Text = commonValue(Function(track) track.TrackSetting.TrackName)
            txtPassword.Text = commonValue(Function(track) track.TrackSetting.TrackPassword)
            txtTrackInfomation.Text = commonValue(Function(track) track.TrackSetting.TrackInfo)
            ' With PasswordOnly the name box is disabled but still shows the shared name, and OK
            ' still writes that text back to each track.
            txtTrackName.Enabled = Not PasswordOnly
            ' A new track goes to every device: it is synced.
            chkSync.Checked = IsSync OrElse IsAppendMode
            chkSync.Enabled = Not IsAppendMode
        End Sub

        Private Function commonValue(ByVal valueOf As Func(Of CTrackInfo, String)) As String
            ' Each item is cast to CTrackInfo before valueOf reads its TrackSetting.
            Return common.CUtil.CommonValue(EditTrackList, Function(track) valueOf(DirectCast(track, CTrackInfo)))
        End Function

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' The key is the password when PasswordOnly is set, and the name otherwise.
            Dim key As String = If(PasswordOnly, txtPassword.Text, txtTrackName.Text)
            ' Required for a new track or a single one; with several tracks an empty key keeps
            ' each track's own.
            If (IsAppendMode OrElse EditTrackList.Count = 1) AndAlso key.Length = 0 Then
                showError("ValidateError_Necessary")
                Return
            End If
            ' ArrayList.Contains compares with Equals, so the match is exact and case-sensitive:
            ' "Sales" and "sales" count as different keys. A Nothing KeyList skips the check.
            If key.Length > 0 AndAlso KeyList IsNot Nothing AndAlso KeyList.Contains(key) Then
                showError("ValidateError_Duplicate")
                Return
            End If
            ' Both checks run before this loop, so a rejected OK changes no track; an empty box
            ' never clears a value.
            For Each track As CTrackInfo In EditTrackList
                If txtTrackName.Text.Length > 0 Then track.TrackSetting.TrackName = txtTrackName.Text
                If txtPassword.Text.Length > 0 Then track.TrackSetting.TrackPassword = txtPassword.Text
                If txtTrackInfomation.Text.Length > 0 Then track.TrackSetting.TrackInfo = txtTrackInfomation.Text
            Next
            ' Written only on an accepted OK; Cancel leaves IsSync as given.
            IsSync = chkSync.Checked
            DialogResult = DialogResult.OK
        End Sub

        Private Sub showError(ByVal key As String)
            MessageBox.Show(Me, Resource.CResourceUtility.getResource(key), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' None keeps the modal dialog open so the user can correct the entry.
            DialogResult = DialogResult.None
        End Sub

    End Class
End Namespace
