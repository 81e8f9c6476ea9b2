' Lists the weekly timer templates that the device view returns, one row per template in the
' collection's order, and hands the chosen one back. The constructor builds the dialog, fills the
' list and preselects the row at the collection's DefaultIndex. OK closes the dialog only when
' exactly one row is selected. SelectedTemplate then maps that row's index back into the same
' collection, so it is meant to be read after the dialog has returned OK.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.MdiChild.AdminSetting.PowerManage.Template
    ''' <summary>
    ''' The list of the program's weekly timer templates; OK returns the selected one.
    ''' </summary>
    Public Class FWeeklyTimerList
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lstTemplate As New ListView With {.Name = "lstTemplate", .Left = 12, .Top = 12, .Width = 356, .Height = 200, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 222, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 222, .Width = 88, .DialogResult = DialogResult.Cancel}
        ''' <summary>
        ''' Kept for SelectedTemplate: rows are added in this collection's order, so row 2 of the
        ''' list is template 2 of the collection.
        ''' </summary>
        Private myTemplates As CWeeklyTimerTemplateCollection

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV62.CDevice)
            Me.Name = "FWeeklyTimerList"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 260)
            Me.Controls.AddRange(New Control() {lstTemplate, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
            lstTemplate.Columns.Add(CResource.GetResource("ListColumn_TemplateName", "", ""), 330)
            myTemplates = _ParameterInfo.FDeviceView.GetTemplate().WeeklyTimerTemplateList
            For Each objTemplate As CWeeklyTimerTemplate In myTemplates
                lstTemplate.Items.Add(objTemplate.TemplateName)
            Next
            ' With an empty collection no row gets selected, and OK then leaves the dialog open
            ' because no DialogResult is set.
            If lstTemplate.Items.Count > 0 Then lstTemplate.Items(myTemplates.DefaultIndex).Selected = True
        End Sub

        ''' <summary>The template selected when OK was pressed.</summary>
        Public ReadOnly Property SelectedTemplate() As CWeeklyTimerTemplate
            Get
                Return myTemplates(lstTemplate.SelectedIndices(0))
            End Get
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If lstTemplate.SelectedIndices.Count = 1 Then Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
