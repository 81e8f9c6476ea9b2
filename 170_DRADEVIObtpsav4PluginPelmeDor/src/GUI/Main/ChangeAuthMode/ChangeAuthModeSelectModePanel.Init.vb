Namespace GUI.Main.ChangeAuthMode
    Partial Class ChangeAuthModeSelectModePanel

        ''' <summary>
        ''' Shows the device's current mode, as the write-start page shows it, and lists the modes
        ''' it may change to.
        ''' </summary>
        Private Sub myInit()
            txtAuthModeValue.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
            UpdateList()
        End Sub

    End Class
End Namespace
