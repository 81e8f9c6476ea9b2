' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#End If

Namespace GUI.MdiChild.AdminSetting.PowerManage.Template
    ''' <summary>
    ''' Asks the name of a new weekly timer template; OK with a name returns it.
    ''' </summary>
    Public Class FNameSetting
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Private lblQueryString_Acs As New Label With {.Name = "lblQueryString_Acs", .Left = 12, .Top = 12, .Width = 356}
        Friend txtTemplateName As New TextBox With {.Name = "txtTemplateName", .Left = 12, .Top = 36, .Width = 356}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 72, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 72, .Width = 88, .DialogResult = DialogResult.Cancel}

#If IT5PH42PLUGIN Then
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV613.CDevice)
#Else
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV62.CDevice)
#End If
            Me.Name = "FNameSetting"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 110)
            Me.Controls.AddRange(New Control() {lblQueryString_Acs, txtTemplateName, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>The name typed when OK was pressed.</summary>
        Public ReadOnly Property SettingTemplateName() As String
            Get
                Return txtTemplateName.Text.Trim()
            End Get
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If SettingTemplateName <> "" Then Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
