' Plug-ins 176, 171, 170 and 035 compile this file too, with IT5PH42PLUGIN, ICARUSPH10PLUGIN, PELMEDOR or DENEBRENNEVOPH10PLUGIN defined: their names and device data are V6.1.3's, V6.5's, V6.2's and V7.1's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.ProgramKey
    ''' <summary>
    ''' The send mode of a program key that is to be registered: one choice per mode the device
    ''' supports. OK writes the mode and its send group into EditProgramKey and gives the derived
    ''' scan settings their defaults.
    ''' </summary>
    Public Class FSelectMode
        Inherits Form

        Private Shared ReadOnly mySendModes() As String = {"Email", "Fax", "Ftp", "WebDav", "Smb", "IPAddressFax", "SipFax", "Ifax", "Box", "Abbr", "GroupAbbr"}

        Friend ToolTip1 As New ToolTip
        Friend grpSendMode As New FlowLayoutPanel With {.Name = "grpSendMode", .Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(12)}
        Friend pnlButtons_No As New Panel With {.Name = "pnlButtons_No", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 100, .Top = 8, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 196, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}

        Private myParameterInfo As CParameterInfo
        Private myDeviceInfo As MfpData.CDevice
        Private myIsVLANCall As Boolean

        Public Property EditProgramKey() As MfpData.Device.Address.CProgramKey

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, Optional ByVal _IsVLANCall As Boolean = False)
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            myIsVLANCall = _IsVLANCall
            Me.Name = "FSelectMode"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(300, 380)
            pnlButtons_No.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {grpSendMode, pnlButtons_No})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>Fax, I-fax, SIP fax and IP address fax go in the fax group, the rest in scan.</summary>
        Private Shared Function GetSendGroup(ByVal strSendMode As String) As String
            Select Case strSendMode
                Case "Fax", "Ifax", "SipFax", "IPAddressFax"
                    Return "Fax"
            End Select
            Return "Scan"
        End Function

        ''' <summary>Whether the device offers a send mode, on the second network (VLAN) by its own settings; speed dial and group always.</summary>
        Private Function IsEnableSendMode(ByVal strSendMode As String) As Boolean
            If strSendMode = "Abbr" OrElse strSendMode = "GroupAbbr" Then Return True
#If IT5PH42PLUGIN Or DENEBRENNEVOPH10PLUGIN Then
            If myIsVLANCall Then
                Return myParameterInfo.IsEnableSendModeVLAN(GetSendGroup(strSendMode), strSendMode, myDeviceInfo, EditProgramKey)
            End If
#End If
            Return myParameterInfo.IsEnableSendMode(GetSendGroup(strSendMode), strSendMode, myDeviceInfo, EditProgramKey)
        End Function

        Private Sub FSelectMode_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            For Each strSendMode As String In mySendModes
                If IsEnableSendMode(strSendMode) Then
                    grpSendMode.Controls.Add(New RadioButton With {.Name = "rdo" & strSendMode & "_Acs", .Tag = strSendMode, .AutoSize = True, _
                                                                   .Text = myParameterInfo.GetSendModeNameProgramKey(strSendMode, True), _
                                                                   .Checked = (grpSendMode.Controls.Count = 0)})
                End If
            Next
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            For Each rdoMode As RadioButton In grpSendMode.Controls
                If rdoMode.Checked Then
                    EditProgramKey.SendConfiguration.SendGroup = GetSendGroup(CStr(rdoMode.Tag))
                    EditProgramKey.SendConfiguration.AddressInfo.SendMode = CStr(rdoMode.Tag)
#If IT5PH42PLUGIN Or DENEBRENNEVOPH10PLUGIN Then
                    Utility.CProgramKey.SetDefaultValue_ScanFax(EditProgramKey, myDeviceInfo.IsA4Device())
#Else
                    Utility.CProgramKey.SetDefaultValue_ScanFax(EditProgramKey)
#End If
                    Me.DialogResult = DialogResult.OK
                End If
            Next
        End Sub

    End Class
End Namespace
