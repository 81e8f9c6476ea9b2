' Dialog for editing several speed dials at once: a search key with a three-state frequent-use
' box, and one reference value whose meaning depends on the CReferLicence passed in. The caller
' fills the values and ReferData before showing it. On OK the caller reads back the values and the
' two tick boxes to decide what to apply. The dialog itself writes back only the reference, into
' the ReferData object.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The editor of several selected speed dials: the search key with the frequent-use mark, and
    ''' the reference (group number or level, whichever ReferData uses). Only the parts whose edit
    ''' box is ticked are written back (ChkEdit_SearchKey, ChkEdit_Reffer).
    ''' </summary>
    Public Class FMultiEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend chkSearchKey_Acs As New CheckBox With {.Name = "chkSearchKey_Acs", .Left = 12, .Top = 12, .AutoSize = True}
        Friend txtSearchKey As New TextBox With {.Name = "txtSearchKey", .Left = 140, .Top = 10, .Width = 220}
        ''' <summary>
        ''' ThreeState lets Indeterminate stand for a selection whose entries disagree.
        ''' </summary>
        Friend chkWellUse_Acs As New CheckBox With {.Name = "chkWellUse_Acs", .Left = 140, .Top = 40, .AutoSize = True, .ThreeState = True}
        Friend chkRefer_Acs As New CheckBox With {.Name = "chkRefer_Acs", .Left = 12, .Top = 72, .AutoSize = True}
        Friend txtRefer As New TextBox With {.Name = "txtRefer", .Left = 140, .Top = 70, .Width = 80}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 108, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 108, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myReferData As DataObjectV401.Device.Address.Parameter.CReferLicence

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV401.CDevice)
            Me.Name = "FMultiEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 148)
            Me.Controls.AddRange(New Control() {chkSearchKey_Acs, txtSearchKey, chkWellUse_Acs, chkRefer_Acs, txtRefer, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>The search key; "NoSetting" where the selected entries differ.</summary>
        Public Property SearchKeyValue() As String
            Get
                ' The empty box and the "NoSetting" marker map onto each other. Setting
                ' "NoSetting" shows an empty box, and an empty box always reads back as
                ' "NoSetting", so an empty key is never returned.
                Return If(txtSearchKey.Text = "", "NoSetting", txtSearchKey.Text)
            End Get
            Set(ByVal value As String)
                txtSearchKey.Text = If(value = "NoSetting", "", value)
            End Set
        End Property

        Public Property WellUseValue() As Boolean
            Get
                ' Indeterminate reads as False here; callers that must tell a mixed state apart
                ' use WellUseCheckState.
                Return chkWellUse_Acs.CheckState = CheckState.Checked
            End Get
            Set(ByVal value As Boolean)
                chkWellUse_Acs.CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property

        Public Property WellUseCheckState() As CheckState
            Get
                Return chkWellUse_Acs.CheckState
            End Get
            Set(ByVal value As CheckState)
                chkWellUse_Acs.CheckState = value
            End Set
        End Property

        ''' <summary>The common reference of the selection; OK writes the edit into it.</summary>
        Public Property ReferData() As DataObjectV401.Device.Address.Parameter.CReferLicence
            Get
                Return myReferData
            End Get
            Set(ByVal value As DataObjectV401.Device.Address.Parameter.CReferLicence)
                myReferData = value
                ' Shows ReferGroupNo when UseReferLicence is "Group", otherwise
                ' ReferPossibleLevel. The value must not be Nothing, because its members are read
                ' at once.
                txtRefer.Text = If(value.UseReferLicence = "Group", value.ReferGroupNo, value.ReferPossibleLevel)
            End Set
        End Property

        Public ReadOnly Property ChkEdit_SearchKey() As Boolean
            Get
                Return chkSearchKey_Acs.Checked
            End Get
        End Property

        Public ReadOnly Property ChkEdit_Reffer() As Boolean
            Get
                Return chkRefer_Acs.Checked
            End Get
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            ' Skipped when no ReferData was set or the reference box is unticked. Otherwise the
            ' text goes into the same member the setter showed, on the object the caller passed
            ' in, which ReferData returns.
            If myReferData IsNot Nothing AndAlso chkRefer_Acs.Checked Then
                If myReferData.UseReferLicence = "Group" Then
                    myReferData.ReferGroupNo = txtRefer.Text
                Else
                    myReferData.ReferPossibleLevel = txtRefer.Text
                End If
            End If
            ' Closes the dialog with OK; the search key and frequent-use mark are left for the
            ' caller to read.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
