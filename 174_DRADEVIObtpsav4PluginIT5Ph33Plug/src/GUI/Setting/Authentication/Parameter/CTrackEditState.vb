' Groups, for one track edit, the per-field state objects that compare and copy values between an
' edit record and a list record. These cover two text fields, color, black-and-white and send
' checks, the limit and box-limit settings, account stop, copy and scan custom patterns, and five
' per-function combos. Every field is created at declaration, so the getters of a new instance
' never return Nothing until a setter assigns it. The class itself has no Equals, Compare or Move;
' callers drive each child object directly and combine their results.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    Public Class CTrackEditState
        ''' <summary>
        ''' The two text fields use CTextBox, whose Compare blanks the edit string on the first
        ''' mismatch and whose Move copies only when its CheckState is Checked.
        ''' </summary>
        Private myPasswordText As New CTextBox
        Private myTrackInfoText As New CTextBox
        Private myColorEnabledCheck As New CCheckBox
        Private myBwEnabledCheck As New CCheckBox
        Private myColorSendEnabledCheck As New CCheckBox
        ''' <summary>
        ''' A nested CLimitSetting starts with both Execute flags False, so its Move copies nothing
        ''' until a caller turns them on through LimitSetting.
        ''' </summary>
        Private myLimitSetting As New CLimitSetting
        Private myBoxLimitSetting As New CBoxLimitSetting
        ''' <summary>
        ''' Exposed as AccountStopSetting, not under the field's own name.
        ''' </summary>
        Private myAccountStop As New CCheckBox
        Private myCopyCustomPatternEnable As New CCheckBox
        Private myScanCustomPatternEnable As New CCheckBox
        Private myCopyCustomPattern As New CComboBox
        Private myScanCustomPattern As New CComboBox
        ''' <summary>
        ''' These five per-function fields are typed CComboBox, not CCheckBox, despite their
        ''' EnabledCheck names, and their properties return CComboBox.
        ''' </summary>
        Private myCopyEnabledCheck As New CComboBox
        Private myScanEnabledCheck As New CComboBox
        Private myFaxEnabledCheck As New CComboBox
        Private myPrintEnabledCheck As New CComboBox
        Private myPrintSendEnabledCheck As New CComboBox

        ''' <summary>
        ''' The getter returns the live CTextBox, not a copy, so Compare or Move called through
        ''' PasswordText updates this object's state.
        ''' </summary>
        Public Property PasswordText() As CTextBox
            Get
                Return Me.myPasswordText
            End Get
            Set(MyVal As CTextBox)
                Me.myPasswordText = MyVal
            End Set
        End Property

        Public Property TrackInfoText() As CTextBox
            Get
                Return Me.myTrackInfoText
            End Get
            Set(MyVal As CTextBox)
                Me.myTrackInfoText = MyVal
            End Set
        End Property

        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return Me.myColorEnabledCheck
            End Get
            Set(MyVal As CCheckBox)
                Me.myColorEnabledCheck = MyVal
            End Set
        End Property

        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return Me.myBwEnabledCheck
            End Get
            Set(MyVal As CCheckBox)
                Me.myBwEnabledCheck = MyVal
            End Set
        End Property

        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return Me.myColorSendEnabledCheck
            End Get
            Set(MyVal As CCheckBox)
                Me.myColorSendEnabledCheck = MyVal
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the whole CLimitSetting, including its Execute flags and all three
        ''' limit boxes, so this object stops referring to any state gathered in the old instance.
        ''' </summary>
        Public Property LimitSetting() As CLimitSetting
            Get
                Return Me.myLimitSetting
            End Get
            Set(MyVal As CLimitSetting)
                Me.myLimitSetting = MyVal
            End Set
        End Property

        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                Return Me.myBoxLimitSetting
            End Get
            Set(MyVal As CBoxLimitSetting)
                Me.myBoxLimitSetting = MyVal
            End Set
        End Property

        Public Property AccountStopSetting() As CCheckBox
            Get
                Return Me.myAccountStop
            End Get
            Set(MyVal As CCheckBox)
                Me.myAccountStop = MyVal
            End Set
        End Property


        ''' <summary>
        ''' The copy and scan pattern enables are separate CCheckBox objects from the
        ''' CopyCustomPattern and ScanCustomPattern combos, so the state of each member of those
        ''' pairs is tracked independently.
        ''' </summary>
        Public Property CopyCustomPatternEnable() As CCheckBox
            Get
                Return Me.myCopyCustomPatternEnable
            End Get
            Set(MyVal As CCheckBox)
                Me.myCopyCustomPatternEnable = MyVal
            End Set
        End Property

        Public Property ScanCustomPatternEnable() As CCheckBox
            Get
                Return Me.myScanCustomPatternEnable
            End Get
            Set(MyVal As CCheckBox)
                Me.myScanCustomPatternEnable = MyVal
            End Set
        End Property

        Public Property CopyCustomPattern() As CComboBox
            Get
                Return Me.myCopyCustomPattern
            End Get
            Set(MyVal As CComboBox)
                Me.myCopyCustomPattern = MyVal
            End Set
        End Property

        Public Property ScanCustomPattern() As CComboBox
            Get
                Return Me.myScanCustomPattern
            End Get
            Set(MyVal As CComboBox)
                Me.myScanCustomPattern = MyVal
            End Set
        End Property


        Public Property CopyEnabledCheck() As CComboBox
            Get
                Return Me.myCopyEnabledCheck
            End Get
            Set(MyVal As CComboBox)
                Me.myCopyEnabledCheck = MyVal
            End Set
        End Property


        Public Property ScanEnabledCheck() As CComboBox
            Get
                Return Me.myScanEnabledCheck
            End Get
            Set(MyVal As CComboBox)
                Me.myScanEnabledCheck = MyVal
            End Set
        End Property

        Public Property FaxEnabledCheck() As CComboBox
            Get
                Return Me.myFaxEnabledCheck
            End Get
            Set(MyVal As CComboBox)
                Me.myFaxEnabledCheck = MyVal
            End Set
        End Property

        Public Property PrintEnabledCheck() As CComboBox
            Get
                Return Me.myPrintEnabledCheck
            End Get
            Set(MyVal As CComboBox)
                Me.myPrintEnabledCheck = MyVal
            End Set
        End Property

        Public Property PrintSendEnabledCheck() As CComboBox
            Get
                Return Me.myPrintSendEnabledCheck
            End Get
            Set(MyVal As CComboBox)
                Me.myPrintSendEnabledCheck = MyVal
            End Set
        End Property

    End Class


End Namespace
