' Template picker for users. The constructor fills a one-column, single-select list with the user
' template names from the device view, in collection order, so a row's index is also the
' template's index in myTemplates. It preselects the default template. OK closes with OK only when
' exactly one row is selected, and the caller then reads SelectedTemplate.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Setting.Authentication.User.Template
    ''' <summary>
    ''' The list of the program's user templates; OK returns the selected one.
    ''' </summary>
    Public Class FList
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lstTemplate As New ListView With {.Name = "lstTemplate", .Left = 12, .Top = 12, .Width = 356, .Height = 200, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 222, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 222, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myTemplates As CUserSettingTemplateCollection

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV345.CDevice, ByVal _VisibleCancelButton As Boolean)
            Me.Name = "FList"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 260)
            Me.Controls.AddRange(New Control() {lstTemplate, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            ' The caller can hide Cancel, which leaves OK as the only button.
            btnCancel_Acs.Visible = _VisibleCancelButton
            CFormUtility.SetControlStyle(Me, ToolTip1)
            lstTemplate.Columns.Add(CResource.GetResource("ListColumn_TemplateName", "", ""), 330)
            myTemplates = _ParameterInfo.FDeviceView.GetTemplate().UserTemplateList
            For Each objTemplate As CUserSettingTemplate In myTemplates
                lstTemplate.Items.Add(objTemplate.TemplateName)
            Next
            ' A negative DefaultIndex falls back to the first row: -1 selects row 0, while 1
            ' selects the second row. An index past the last row would throw.
            If lstTemplate.Items.Count > 0 Then lstTemplate.Items(Math.Max(0, myTemplates.DefaultIndex)).Selected = True
        End Sub

        ''' <summary>The template selected when OK was pressed.</summary>
        Public ReadOnly Property SelectedTemplate() As CUserSettingTemplate
            Get
                ' This throws when no row is selected, so it is read only after the dialog
                ' returned OK.
                Return myTemplates(lstTemplate.SelectedIndices(0))
            End Get
        End Property

        ''' <summary>
        ''' OK has no DialogResult of its own; this handler decides it, so a row deselected by a
        ''' click on empty space also ends in Cancel.
        ''' </summary>
        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            ' With no template listed, OK closes the list without one (as Cancel does).
            Me.DialogResult = If(lstTemplate.SelectedIndices.Count = 1, DialogResult.OK, DialogResult.Cancel)
        End Sub

    End Class
End Namespace
