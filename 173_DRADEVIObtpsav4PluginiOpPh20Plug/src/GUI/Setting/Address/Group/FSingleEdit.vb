' Plug-in 174 compiles this file too, with IT5PH33PLUGIN defined: its device data are V6.7's (MfpData).
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Address.Group
    ''' <summary>
    ''' The group editor: the group's name. OK keeps the edit in EditGroupAbbr.
    ''' </summary>
    Public Class FSingleEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblName As New Label With {.Name = "lblName", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtName As New TextBox With {.Name = "txtName", .Left = 140, .Top = 12, .Width = 220}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 84, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditGroupAbbr As MfpData.Device.Address.CGroupAbbr

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            Me.Name = "FSingleEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 124)
            Me.Controls.AddRange(New Control() {lblName, txtName, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property EditGroupAbbr() As MfpData.Device.Address.CGroupAbbr
            Get
                Return myEditGroupAbbr
            End Get
            Set(ByVal value As MfpData.Device.Address.CGroupAbbr)
                myEditGroupAbbr = value
                txtName.Text = value.Name
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            myEditGroupAbbr.Name = txtName.Text
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
