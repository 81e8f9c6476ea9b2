' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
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

        ''' <summary>The speed dials the group may hold, and the group as the device holds it.</summary>
        Public Property AbbrCollection() As MfpData.Device.Address.CAbbrCollection
        Public Property OriginalGroupAbbr() As MfpData.Device.Address.CGroupAbbr

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            Me.Name = "FSingleEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 124)
            Me.Controls.AddRange(New Control() {lblName, txtName, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub
#If IT5PH42PLUGIN Then

        ''' <summary>Plug-in 176's group pages also say whether the group is the VLAN one; the name is edited alike.</summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _IsVLAN As Boolean)
            Me.New(_ParameterInfo, _DeviceInfo)
        End Sub
#End If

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
