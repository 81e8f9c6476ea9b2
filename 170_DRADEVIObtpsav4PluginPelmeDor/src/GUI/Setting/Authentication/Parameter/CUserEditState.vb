' Groups one edit-state object for each field of the user dialog, and each object is created
' together with the CUserEditState, so no property starts as Nothing. Text fields use CTextBox,
' on/off permissions use CCheckBox, and choice lists use CComboBox. The limit, box-limit and
' reference groups have their own state types. Every member is an auto-implemented property with a
' setter, so a caller can replace a whole state object. The class itself holds no logic.
Namespace GUI.Setting.Authentication.Parameter
    '---------------------------------------------------------------------------------------------------------
    ' Purpose   :   Save edit state information for user data (as CTrackEditState does for tracks):
    '               one state per field of the user dialog, which MfpUserSetting compares over the
    '               selected users and moves back into each of them.
    '---------------------------------------------------------------------------------------------------------

    Public Class CUserEditState

#Region "Properties"
        Public Property PasswordText() As New CTextBox
        Public Property MailAddressText() As New CTextBox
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
        ''' <summary>
        ''' Despite its name, this field is kept as a combo-box state, not a check-box state.
        ''' </summary>
        Public Property AddressManualInputEnabled() As New CComboBox
        Public Property LimitSetting() As New CLimitSetting
        Public Property BoxLimitSetting() As New CBoxLimitSetting
        Public Property ReferSetting() As New CReferSetting
        Public Property AccountStopSetting() As New CCheckBox
        Public Property EmpowermentAuthorityAdminSetting() As New CCheckBox
        Public Property EmpowermentAuthorityBoxAdminSetting() As New CCheckBox

        ' for [Copy Custom Pattern]
        Public Property CopyCustomPatternEnable() As New CCheckBox
        ''' <summary>
        ''' The custom patterns further down are combo-box states, while their enable flags here are
        ''' check-box states.
        ''' </summary>
        Public Property ScanCustomPatternEnable() As New CCheckBox
        Public Property CopyCustomPattern() As New CComboBox
        Public Property ScanCustomPattern() As New CComboBox

        ''' <summary>
        ''' Device, mobile print, USB read and web browser permissions are on/off. File upload and
        ''' download are kept as combo-box states.
        ''' </summary>
        Public Property EnableAuthDevice() As New CCheckBox
        Public Property EnableMobilePrint() As New CCheckBox
        Public Property EnableUsbRead() As New CCheckBox
        Public Property EnableWebBrowser() As New CCheckBox
        Public Property EnableFileUpload() As New CComboBox
        Public Property EnableFileDownload() As New CComboBox

        ' for [Restriction Mode]
        Public Property CopyEnabledCheck2() As New CComboBox
        ''' <summary>
        ''' Each member with the 2 suffix is a combo-box state for the same function as the
        ''' check-box state above without the suffix.
        ''' </summary>
        Public Property ScanEnabledCheck2() As New CComboBox
        Public Property FaxEnabledCheck2() As New CComboBox
        Public Property PrintEnabledCheck2() As New CComboBox
        Public Property PrintSendEnabledCheck2() As New CComboBox

        ''' <summary>
        ''' Like every other member, this is created empty when the container is built.
        ''' </summary>
        Public Property SynchronizedTrackEnable() As New CCheckBox
#End Region

    End Class
End Namespace
