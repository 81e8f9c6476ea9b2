' Holds one user's edit state: the text box, combo box and check box objects a user editor works
' with, plus the limit, box-limit and refer setting objects. Sub New gives every backing field a
' new object, and the auto-properties at the end create theirs as the instance is built, so a
' fresh state has no property that is Nothing. Each property only hands back or replaces its
' object. Nothing here reads or checks their values, so any rule on them lives with whoever fills
' and reads this state. A setter given Nothing makes the matching getter return Nothing from then
' on.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' Carries no logic beyond storage. Replacing a property's object through its setter drops the
    ''' one Sub New made, and nothing from the old object is carried over.
    ''' </summary>
    Public Class CUserEditState

        '!
        '! メンバ変数
        '!
        Private myPasswordText As CTextBox
        ''' <summary>
        ''' Backing fields for the first group of properties. Each is read and written here only
        ''' through the property of the same name without the my prefix.
        ''' </summary>
        Private myMailAddressText As CTextBox
        Private myTrackCombo As CComboBox
        Private myColorEnabledCheck As CCheckBox
        Private myBwEnabledCheck As CCheckBox
        Private myCopyEnabledCheck As CCheckBox
        Private myScanEnabledCheck As CCheckBox
        Private myFaxEnabledCheck As CCheckBox
        Private myBoxEnabledCheck As CCheckBox
        Private myPrintEnabledCheck As CCheckBox
        Private myPrintSendEnabledCheck As CCheckBox
        Private myColorSendEnabledCheck As CCheckBox
        Private myScanToUSBEnabledCheck As CCheckBox
        ''' <summary>
        ''' This check box is independent of the AddressManualInputEnabled combo box declared with
        ''' the auto-properties. Setting one does not change the other.
        ''' </summary>
        Private myAddressManualInputEnabledCheck As CCheckBox
        ''' <summary>
        ''' These three hold setting types rather than controls, but they follow the same
        ''' get-and-replace pattern as the controls above.
        ''' </summary>
        Private myLimitSetting As CLimitSetting
        Private myBoxLimitSetting As CBoxLimitSetting
        Private myReferSetting As CReferSetting

        '!
        '! コンストラクタ
        '!
        Public Sub New()
            ' Each field gets its own new object here, so two CUserEditState instances share a
            ' control only if a caller assigns the same one to both.
            myPasswordText = New CTextBox
            myMailAddressText = New CTextBox
            myTrackCombo = New CComboBox
            myColorEnabledCheck = New CCheckBox
            myBwEnabledCheck = New CCheckBox
            myCopyEnabledCheck = New CCheckBox
            myScanEnabledCheck = New CCheckBox
            myFaxEnabledCheck = New CCheckBox
            myBoxEnabledCheck = New CCheckBox
            myPrintEnabledCheck = New CCheckBox
            myPrintSendEnabledCheck = New CCheckBox
            myColorSendEnabledCheck = New CCheckBox
            myScanToUSBEnabledCheck = New CCheckBox
            myAddressManualInputEnabledCheck = New CCheckBox
            ' The setting objects are built with their parameterless constructors. Whatever the
            ' caller needs in them has to be set after construction.
            myLimitSetting = New CLimitSetting
            myBoxLimitSetting = New CBoxLimitSetting
            myReferSetting = New CReferSetting
        End Sub

        '
        'プロパティ
        Public Property PasswordText() As CTextBox
            Get
                ' Assigning to the property's own name sets the Get's return value, the same as
                ' Return. Every getter in this class uses this form.
                PasswordText = Me.myPasswordText
            End Get
            Set(ByVal value As CTextBox)
                ' There is no check on value: Nothing is stored as given and is later returned by
                ' the getter.
                Me.myPasswordText = value
            End Set
        End Property
        '
        Public Property MailAddressText() As CTextBox
            Get
                MailAddressText = Me.myMailAddressText
            End Get
            Set(ByVal value As CTextBox)
                Me.myMailAddressText = value
            End Set
        End Property
        '
        Public Property TrackCombo() As CComboBox
            Get
                TrackCombo = Me.myTrackCombo
            End Get
            Set(ByVal value As CComboBox)
                Me.myTrackCombo = value
            End Set
        End Property
        '
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                ColorEnabledCheck = Me.myColorEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myColorEnabledCheck = value
            End Set
        End Property
        '
        Public Property BwEnabledCheck() As CCheckBox
            Get
                BwEnabledCheck = Me.myBwEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myBwEnabledCheck = value
            End Set
        End Property
        '
        Public Property CopyEnabledCheck() As CCheckBox
            Get
                CopyEnabledCheck = Me.myCopyEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myCopyEnabledCheck = value
            End Set
        End Property
        '
        Public Property ScanEnabledCheck() As CCheckBox
            Get
                ScanEnabledCheck = Me.myScanEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myScanEnabledCheck = value
            End Set
        End Property
        '
        Public Property FaxEnabledCheck() As CCheckBox
            Get
                FaxEnabledCheck = Me.myFaxEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myFaxEnabledCheck = value
            End Set
        End Property
        '
        Public Property BoxEnabledCheck() As CCheckBox
            Get
                BoxEnabledCheck = Me.myBoxEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myBoxEnabledCheck = value
            End Set
        End Property
        '
        Public Property PrintEnabledCheck() As CCheckBox
            Get
                PrintEnabledCheck = Me.myPrintEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myPrintEnabledCheck = value
            End Set
        End Property
        '
        Public Property PrintSendEnabledCheck() As CCheckBox
            Get
                PrintSendEnabledCheck = Me.myPrintSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myPrintSendEnabledCheck = value
            End Set
        End Property
        '
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                ColorSendEnabledCheck = Me.myColorSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myColorSendEnabledCheck = value
            End Set
        End Property
        '
        Public Property ScanToUSBEnabledCheck() As CCheckBox
            Get
                ScanToUSBEnabledCheck = Me.myScanToUSBEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myScanToUSBEnabledCheck = value
            End Set
        End Property
        '
        Public Property AddressManualInputEnabledCheck() As CCheckBox
            Get
                AddressManualInputEnabledCheck = Me.myAddressManualInputEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myAddressManualInputEnabledCheck = value
            End Set
        End Property
        '
        Public Property LimitSetting() As CLimitSetting
            Get
                LimitSetting = Me.myLimitSetting
            End Get
            Set(ByVal value As CLimitSetting)
                ' Replacing this object does not touch BoxLimitSetting or ReferSetting, which are
                ' held in their own fields.
                Me.myLimitSetting = value
            End Set
        End Property
        '
        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                BoxLimitSetting = Me.myBoxLimitSetting
            End Get
            Set(ByVal value As CBoxLimitSetting)
                Me.myBoxLimitSetting = value
            End Set
        End Property
        '
        Public Property ReferSetting() As CReferSetting
            Get
                ReferSetting = Me.myReferSetting
            End Get
            Set(ByVal value As CReferSetting)
                Me.myReferSetting = value
            End Set
        End Property

        '
        ' The fields V6.5's user adds: account stop, the admin and box-admin empowerment, the copy
        ' and scan custom patterns, the auth device, mobile print, USB read, the synchronised track
        ' (on/off), the manual address input and the three-way function limits (a value each).
        Public Property AccountStopSetting() As New CCheckBox
        ''' <summary>
        ''' As New on an auto-property creates the object when the instance is built, before the
        ''' body of Sub New runs. These properties have no named my field, so code in this class
        ''' reaches them through the property too.
        ''' </summary>
        Public Property EmpowermentAuthorityAdminSetting() As New CCheckBox
        Public Property EmpowermentAuthorityBoxAdminSetting() As New CCheckBox
        Public Property CopyCustomPatternEnable() As New CCheckBox
        Public Property ScanCustomPatternEnable() As New CCheckBox
        Public Property EnableAuthDevice() As New CCheckBox
        Public Property EnableMobilePrint() As New CCheckBox
        Public Property EnableUsbRead() As New CCheckBox
        Public Property SynchronizedTrackEnable() As New CCheckBox
        ''' <summary>
        ''' This combo box and the check box returned by AddressManualInputEnabledCheck are separate
        ''' objects. Nothing in this class keeps them in step.
        ''' </summary>
        Public Property AddressManualInputEnabled() As New CComboBox
        Public Property CopyCustomPattern() As New CComboBox
        Public Property ScanCustomPattern() As New CComboBox
        ''' <summary>
        ''' The combos with the suffix 2 are distinct from the same-named check boxes above. For
        ''' example, CopyEnabledCheck2 and CopyEnabledCheck are two objects, and a change to one is
        ''' not reflected in the other.
        ''' </summary>
        Public Property CopyEnabledCheck2() As New CComboBox
        Public Property ScanEnabledCheck2() As New CComboBox
        Public Property FaxEnabledCheck2() As New CComboBox
        Public Property PrintEnabledCheck2() As New CComboBox
        Public Property PrintSendEnabledCheck2() As New CComboBox

    End Class

End Namespace
