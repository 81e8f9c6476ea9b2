' Plug-in 174 compiles this file too, with IT5PH33PLUGIN defined: its device data are V6.7's (MfpData).
' Plug-in 035 compiles it with DENEBRENNEVOPH10PLUGIN defined: V7.1's data, and the original entry beside the edit.
#If DENEBRENNEVOPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The speed-dial editor: the entry's name and search key. OK keeps the edit in EditAbbr.
    ''' </summary>
    Public Class FSingleEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblName As New Label With {.Name = "lblName", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtName As New TextBox With {.Name = "txtName", .Left = 140, .Top = 12, .Width = 220}
        Friend lblSearchKey As New Label With {.Name = "lblSearchKey", .Left = 12, .Top = 48, .AutoSize = True}
        Friend txtSearchKey As New TextBox With {.Name = "txtSearchKey", .Left = 140, .Top = 44, .Width = 220}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 84, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditAbbr As MfpData.Device.Address.CAbbr

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            Me.Name = "FSingleEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 124)
            Me.Controls.AddRange(New Control() {lblName, txtName, lblSearchKey, txtSearchKey, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

#If DENEBRENNEVOPH10PLUGIN Then
        Public Property OriginalAbbr() As MfpData.Device.Address.CAbbr

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _IsVLANCall As Boolean)
            Me.New(_ParameterInfo, _DeviceInfo)
        End Sub
#End If

        Public Property EditAbbr() As MfpData.Device.Address.CAbbr
            Get
                Return myEditAbbr
            End Get
            Set(ByVal value As MfpData.Device.Address.CAbbr)
                myEditAbbr = value
                txtName.Text = value.Name
                txtSearchKey.Text = value.SearchKey
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            myEditAbbr.Name = txtName.Text
            myEditAbbr.SearchKey = txtSearchKey.Text
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
