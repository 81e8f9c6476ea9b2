Namespace GUI.Main.ChangeAuthMode
Partial Public Class ChangeAuthModeSelectModePanel

    ''' <summary>
    ''' Shows the device's current mode and lists the modes it can change to (Load calls it, then
    ''' selects the wizard's target mode in the list).
    ''' </summary>
    Private Sub myInit()
        txtAuthModeValue.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        UpdateList()
    End Sub

End Class
End Namespace
