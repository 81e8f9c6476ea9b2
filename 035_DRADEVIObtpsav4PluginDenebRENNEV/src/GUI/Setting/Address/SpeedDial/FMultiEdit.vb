' A dialog for editing several speed dials at once. The caller sets SearchKeyValue,
' WellUseCheckState and ReferData before showing it, then reads them back along with the two
' ChkEdit flags after OK. The reference box shows either the level or the group number of the
' CReferLicence, depending on whether UseReferLicence is "Level". OK writes the box's text back
' into that same object, so the caller sees the change through its own reference. ReferData must
' be set before OK is clicked.
Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The editor of several selected speed dials: the search key with the frequent-use mark, and
    ''' the reference (group number or level, as ReferData uses). Only the parts whose box is
    ''' ticked are written back (ChkEdit_SearchKey, ChkEdit_Reffer).
    ''' </summary>
    Public Class FMultiEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend chkEditSearchKey As New CheckBox With {.Name = "chkEditSearchKey", .Left = 12, .Top = 12, .AutoSize = True}
        Friend txtSearchKey As New TextBox With {.Name = "txtSearchKey", .Left = 140, .Top = 12, .Width = 200}
        Friend chkWellUse As New CheckBox With {.Name = "chkWellUse", .Left = 140, .Top = 40, .AutoSize = True}
        Friend chkEditReffer As New CheckBox With {.Name = "chkEditReffer", .Left = 12, .Top = 72, .AutoSize = True}
        Friend txtRefer As New TextBox With {.Name = "txtRefer", .Left = 140, .Top = 72, .Width = 200}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 160, .Top = 108, .Width = 88}
        ''' <summary>
        ''' Its DialogResult closes the dialog without running the OK handler, so ReferData keeps
        ''' its values when the user cancels.
        ''' </summary>
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 256, .Top = 108, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myReferData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice)
            Me.Name = "FMultiEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(360, 148)
            Me.Controls.AddRange(New Control() {chkEditSearchKey, txtSearchKey, chkWellUse, chkEditReffer, txtRefer, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property SearchKeyValue() As String
            Get
                ' An empty box reads back as "NoSetting", and the setter turns "NoSetting" into an
                ' empty box. So a key of "NoSetting" round-trips as "" → "NoSetting".
                Return If(txtSearchKey.Text = "", "NoSetting", txtSearchKey.Text)
            End Get
            Set(ByVal value As String)
                txtSearchKey.Text = If(value = "NoSetting", "", value)
            End Set
        End Property

        Public Property WellUseValue() As Boolean
            Get
                Return chkWellUse.Checked
            End Get
            Set(ByVal value As Boolean)
                chkWellUse.Checked = value
            End Set
        End Property

        Public Property WellUseCheckState() As CheckState
            Get
                Return chkWellUse.CheckState
            End Get
            Set(ByVal value As CheckState)
                ' Three states are allowed only when the incoming state is Indeterminate, for
                ' example when the selected rows differ. Passing Checked or Unchecked switches
                ' this off, so the user cannot click the box back into the mixed state.
                chkWellUse.ThreeState = (value = CheckState.Indeterminate)
                chkWellUse.CheckState = value
            End Set
        End Property

        ''' <summary>The reference the rows get: its group number or level is edited in place.</summary>
        Public Property ReferData() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence
            Get
                Return myReferData
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence)
                myReferData = value
                ' The value must not be Nothing. With UseReferLicence "Level" the box shows
                ' ReferPossibleLevel; any other value shows ReferGroupNo.
                txtRefer.Text = If(value.UseReferLicence = "Level", value.ReferPossibleLevel, value.ReferGroupNo)
            End Set
        End Property

        Public ReadOnly Property ChkEdit_SearchKey() As Boolean
            Get
                Return chkEditSearchKey.Checked
            End Get
        End Property

        Public ReadOnly Property ChkEdit_Reffer() As Boolean
            Get
                Return chkEditReffer.Checked
            End Get
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            ' This uses the same test as the ReferData setter, so the edited text returns to the
            ' field it was loaded from.
            If myReferData.UseReferLicence = "Level" Then
                myReferData.ReferPossibleLevel = txtRefer.Text
            Else
                myReferData.ReferGroupNo = txtRefer.Text
            End If
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
