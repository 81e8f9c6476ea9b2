' Modal editor for the name of one program-key page. The caller sets EditPageName, EditIndex and
' PageLenge before ShowDialog. OnLoad shows the range and the current name, and OK writes the
' typed name back into the caller's page-name list at EditIndex. Cancel leaves the list unchanged.
' A positive integer MaxLength from the definition limits how long a name can be typed.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Setting.Address.SubjectContext
    ''' <summary>
    ''' The editor of one page name of the program keys: it shows the page's key range
    ''' (PageLenge) and OK writes the name into the row EditIndex of EditPageName, up to the
    ''' definition's maximum length.
    ''' </summary>
    Public Class FPageNameEdit
        Inherits Form

        Private Const RES As String = "GUI.Setting.Address.SubjectContext.FPageNameEdit"
        Friend ToolTip1 As New ToolTip
        Friend lblPageNo As New Label With {.Name = "lblPageNo", .Left = 12, .Top = 16, .AutoSize = True}
        Friend lblNumber As New Label With {.Name = "lblNumber", .Left = 140, .Top = 16, .AutoSize = True}
        Friend lblTitle_Acs As New Label With {.Name = "lblTitle_Acs", .Left = 12, .Top = 48, .AutoSize = True}
        Friend txtName As New TextBox With {.Name = "txtName", .Left = 140, .Top = 44, .Width = 220}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 84, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' Row of EditPageName to edit; set it together with EditPageName before the form loads.
        ''' </summary>
        Public Property EditIndex() As Integer
        Public Property EditPageName() As DataObjectV65.Device.Address.Parameter.CProgramPageNameList
        Public Property OriginalPageName() As DataObjectV65.Device.Address.Parameter.CProgramPageNameList
        ''' <summary>The page's program-key range, e.g. "021 - 030 ".</summary>
        Public Property PageLenge() As String

        ''' <summary>
        ''' Resource keys are RES followed by the control path; the range label lblNumber gets no
        ''' resource text because OnLoad fills it.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV65.CDevice, ByVal _Define As CDefineItem)
            Me.Name = "FPageNameEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 124)
            Me.Controls.AddRange(New Control() {lblPageNo, lblNumber, lblTitle_Acs, txtName, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Text = CResource.GetResource(RES, "", "")
            lblPageNo.Text = CResource.GetResource(RES & ".lblPageNo", "", "")
            lblTitle_Acs.Text = CResource.GetResource(RES & ".lblTitle_Acs", "", "")
            btnOK.Text = CResource.GetResource(RES & ".pnlButtons.btnOK", "", "")
            btnCancel.Text = CResource.GetResource(RES & ".pnlButtons.btnCancel", "", "")
            Dim intMaxLength As Integer
            ' The limit applies only when MaxLength parses to a positive integer; otherwise the
            ' text box keeps its default.
            If _Define IsNot Nothing AndAlso Integer.TryParse(_Define.MaxLength, intMaxLength) AndAlso intMaxLength > 0 Then txtName.MaxLength = intMaxLength
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>
        ''' Runs after the caller has set the properties, which are still unset when the constructor
        ''' runs.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            lblNumber.Text = PageLenge
            ' A stored name longer than MaxLength loads in full, because the limit only stops
            ' typing.
            txtName.Text = EditPageName(EditIndex).Name
        End Sub

        ''' <summary>
        ''' Changes the caller's list in place, then closes the dialog with OK.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            EditPageName(EditIndex).Name = txtName.Text
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
