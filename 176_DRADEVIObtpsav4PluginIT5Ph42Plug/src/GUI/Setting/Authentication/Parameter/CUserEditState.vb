Namespace GUI.Setting.Authentication.Parameter

    ''' <summary>
    ''' Holds one compare and copy state object per editable field of a user entry, for an edit of
    ''' several users at once (MfpUserSetting's GetList and SetList). All of them are created with
    ''' the instance. Texts are CTextBox, the three-way settings and choices CComboBox, the
    ''' switches CCheckBox (the classes beside it in CWindowInfo.vb and CBoxLimitSetting.vb).
    ''' </summary>
    Public Class CUserEditState
        Public Property PasswordText() As New CTextBox
        Public Property MailAddressText() As New CTextBox
        Public Property PINCode() As New CTextBox
        Public Property TrackCombo() As New CComboBox
        Public Property ColorEnabledCheck() As New CCheckBox
        Public Property BwEnabledCheck() As New CCheckBox
        Public Property CopyEnabledCheck() As New CCheckBox
        Public Property ScanEnabledCheck() As New CCheckBox
        Public Property FaxEnabledCheck() As New CCheckBox
        Public Property BoxEnabledCheck() As New CCheckBox
        Public Property PrintEnabledCheck() As New CCheckBox
        Public Property PrintSendEnabledCheck() As New CCheckBox
        Public Property ColorSendEnabledCheck() As New CCheckBox
        Public Property ScanToUSBEnabledCheck() As New CCheckBox
        Public Property AccountStopSetting() As New CCheckBox
        Public Property SynchronizedTrackEnable() As New CCheckBox
        Public Property EmpowermentAuthorityAdminSetting() As New CCheckBox
        Public Property EmpowermentAuthorityBoxAdminSetting() As New CCheckBox
        Public Property EnableAuthDevice() As New CCheckBox
        Public Property EnableMobilePrint() As New CCheckBox
        Public Property EnableUsbRead() As New CCheckBox
        Public Property EnableWebBrowser() As New CCheckBox
        Public Property CopyCustomPatternEnable() As New CCheckBox
        Public Property ScanCustomPatternEnable() As New CCheckBox
        ' The function limits that take On, Off or a third value, and the custom patterns.
        Public Property CopyEnabledCheck2() As New CComboBox
        Public Property ScanEnabledCheck2() As New CComboBox
        Public Property FaxEnabledCheck2() As New CComboBox
        Public Property PrintEnabledCheck2() As New CComboBox
        Public Property PrintSendEnabledCheck2() As New CComboBox
        Public Property AddressManualInputEnabled() As New CComboBox
        Public Property EnableFileDownload() As New CComboBox
        Public Property EnableFileUpload() As New CComboBox
        Public Property CopyCustomPattern() As New CComboBox
        Public Property ScanCustomPattern() As New CComboBox
        Public Property LimitSetting() As New CLimitSetting
        Public Property BoxLimitSetting() As New CBoxLimitSetting
        Public Property ReferSetting() As New CReferSetting
    End Class

End Namespace
