Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The send mode of an empty speed dial: OK sets the chosen mode on EditAbbr, which the single
    ''' editor then fills.
    ''' </summary>
    Public Class FSelectMode
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblSendMode As New Label With {.Name = "lblSendMode", .Left = 12, .Top = 16, .AutoSize = True}
        Friend cmbSendMode As New ComboBox With {.Name = "cmbSendMode", .Left = 120, .Top = 12, .Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 160, .Top = 48, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 256, .Top = 48, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private mySendModes As New List(Of String)

        Private myEditAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice, ByVal _IsVLANCall As Boolean)
            Me.Name = "FSelectMode"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(360, 88)
            Me.Controls.AddRange(New Control() {lblSendMode, cmbSendMode, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            Dim strSendModeList() As String = Nothing
            Utility.CAbbr.CreateSendModeList(strSendModeList, _ParameterInfo, _DeviceInfo)
            For Each strSendMode As String In strSendModeList
                If strSendMode = "" Then Continue For
                mySendModes.Add(strSendMode)
                cmbSendMode.Items.Add(_ParameterInfo.GetSendModeNameSpeedDial(strSendMode))
            Next
            If cmbSendMode.Items.Count > 0 Then cmbSendMode.SelectedIndex = 0
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>The entry; its own send mode, where the list holds it, is the one chosen first.</summary>
        Public Property EditAbbr() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            Get
                Return myEditAbbr
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr)
                myEditAbbr = value
                Dim intIndex As Integer = mySendModes.IndexOf(value.SendConfiguration.AddressInfo.SendMode)
                If intIndex >= 0 Then cmbSendMode.SelectedIndex = intIndex
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            If cmbSendMode.SelectedIndex < 0 Then Return
            myEditAbbr.SendConfiguration.AddressInfo.SendMode = mySendModes(cmbSendMode.SelectedIndex)
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
