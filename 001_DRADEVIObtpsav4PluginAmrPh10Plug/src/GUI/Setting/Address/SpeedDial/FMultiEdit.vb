' Collects one bulk edit for several address entries, to be shown modally. The caller reads
' ChkEdit_SearchKey and ChkEdit_Reffer to learn which parts apply, then reads SearchKeyValue,
' WellUseValue or WellUseCheckState, and ReferData. The controls are fields that the constructor
' places on the form. The search-key text maps between an empty box and the "NoSetting" marker.
' The frequent-use box becomes three-state only when the caller asks for Indeterminate.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library

Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The edit of several address entries at once: the search key and frequent use (when
    ''' chkSearchKey_Acs is checked) and the reference permission (when chkRefer_Acs is checked).
    ''' </summary>
    Public Class FMultiEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend chkSearchKey_Acs As New CheckBox With {.Name = "chkSearchKey_Acs", .Left = 12, .Top = 12, .Width = 240}
        Friend lblSearchKey_Acs As New Label With {.Name = "lblSearchKey_Acs", .Left = 28, .Top = 42, .AutoSize = True}
        Friend txtSearchKey As New TextBox With {.Name = "txtSearchKey", .Left = 140, .Top = 38, .Width = 120}
        Friend chkWellUse_Acs As New CheckBox With {.Name = "chkWellUse_Acs", .Left = 28, .Top = 68, .Width = 220}
        Friend chkRefer_Acs As New CheckBox With {.Name = "chkRefer_Acs", .Left = 12, .Top = 100, .Width = 240}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 88, .Top = 136, .Width = 88}
        ''' <summary>
        ''' Cancel closes the form through its own DialogResult; btnOK has none, so OK goes through
        ''' btnOK_Click.
        ''' </summary>
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 184, .Top = 136, .Width = 88, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV41.CDevice)
            Me.Name = "FMultiEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(284, 172)
            Me.Controls.AddRange(New Control() {chkSearchKey_Acs, lblSearchKey_Acs, txtSearchKey, chkWellUse_Acs, chkRefer_Acs, btnOK, btnCancel})
            ' Enter presses btnOK and Esc presses btnCancel.
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property SearchKeyValue() As String
            Get
                ' An empty box is reported as "NoSetting", and the setter turns "NoSetting" back
                ' into an empty box. For example, Text "" gives "NoSetting" and "abc" gives "abc".
                Return If(txtSearchKey.Text = "", "NoSetting", txtSearchKey.Text)
            End Get
            Set(ByVal value As String)
                txtSearchKey.Text = If(value = "NoSetting", "", value)
            End Set
        End Property

        Public Property WellUseValue() As Boolean
            Get
                ' Checked is also True when the state is Indeterminate, so read WellUseCheckState
                ' to tell the two apart.
                Return chkWellUse_Acs.Checked
            End Get
            Set(ByVal value As Boolean)
                chkWellUse_Acs.Checked = value
            End Set
        End Property

        ''' <summary>Indeterminate keeps each entry's own frequent-use setting.</summary>
        Public Property WellUseCheckState() As CheckState
            Get
                Return chkWellUse_Acs.CheckState
            End Get
            Set(ByVal value As CheckState)
                ' ThreeState is on only for Indeterminate, so user clicks can come back to the
                ' "keep each entry's own" state; Checked or Unchecked leaves a two-state box.
                chkWellUse_Acs.ThreeState = (value = CheckState.Indeterminate)
                chkWellUse_Acs.CheckState = value
            End Set
        End Property

        ''' <summary>The reference permission given to every entry.</summary>
        Public Property ReferData() As DataObjectV41.Device.Address.Parameter.CReferLicence

        ''' <summary>
        ''' When False, the caller should leave the search key and frequent use of each entry as
        ''' they are.
        ''' </summary>
        Public ReadOnly Property ChkEdit_SearchKey() As Boolean
            Get
                Return chkSearchKey_Acs.Checked
            End Get
        End Property

        ''' <summary>
        ''' When False, the caller should leave each entry's reference permission as it is.
        ''' </summary>
        Public ReadOnly Property ChkEdit_Reffer() As Boolean
            Get
                Return chkRefer_Acs.Checked
            End Get
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' Setting DialogResult closes the modal form, and ShowDialog returns OK.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
