' Holds the permanent panel settings as a mutable set of properties: string switches plus nested
' setting objects, each created with a default, so a fresh instance has no Nothing members. Copy
' builds a new CPanel member by member. Nested objects are copied through their own Copy, and
' strings are assigned directly. Equals walks the same members in the same order and returns False
' at the first mismatch. The Unit_ and COMMON_ constants supply the exact strings that Unit and
' the on/off switches are expected to hold.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPanel
        ''' <summary>
        ''' Nested setting objects are created when the field is declared because Copy and Equals
        ''' call methods on every one of them and rely on each being present.
        ''' </summary>
        Dim mySystemAutoReset As New CSystemAutoReset
        ''' <summary>
        ''' The setter stores whatever it is given with no check. If Nothing is assigned here or to
        ''' any other object-typed property, a later Copy or Equals on this instance throws
        ''' NullReferenceException.
        ''' </summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                mySystemAutoReset = value
            End Set
        End Property

        Dim myAutoReset As New CAutoReset
        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                myAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' String switches start either as an empty string or as COMMON_OFF. An empty string
        ''' compares unequal to both "On" and "Off" in Equals.
        ''' </summary>
        Dim myAdfReset As String = ""
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property

        Dim myNextJobReset As New CNextJobReset
        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                myNextJobReset = value
            End Set
        End Property

        Dim myAutoClearByUser As String = ""
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property

        ''' <summary>
        ''' COMMON_OFF is declared further down, but a Const can be used in a field initializer
        ''' wherever it appears in the class.
        ''' </summary>
        Dim myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        Dim myEnlargedDisplay As New CEnlargedDisplay
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal value As CEnlargedDisplay)
                myEnlargedDisplay = value
            End Set
        End Property

        Dim myInitialMode As New CInitialMode
        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                myInitialMode = value
            End Set
        End Property

        Dim myScanDisplay As New CScanDisplay
        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                myScanDisplay = value
            End Set
        End Property

        Dim myFaxDisplay As New CFaxDisplay
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                myFaxDisplay = value
            End Set
        End Property

        Dim myJobDisplay As String = ""
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal value As String)
                myJobDisplay = value
            End Set
        End Property

        Dim myCopyDisplay As String = ""
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal value As String)
                myCopyDisplay = value
            End Set
        End Property

        Dim myLanguage As String = ""
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        Dim myLanguageDisplay As String = COMMON_OFF
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal value As String)
                myLanguageDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Expected to hold one of the Unit_ constants below, but the setter accepts any string.
        ''' The default empty string matches none of them.
        ''' </summary>
        Dim myUnit As String = ""
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        Dim myDisplayJamCode As String = COMMON_OFF
        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal value As String)
                myDisplayJamCode = value
            End Set
        End Property

        ''' <summary>
        ''' Application-key, entry-list, app-setting, group and top-menu members are handled the
        ''' same way as the display objects: created here, copied through their own Copy, and
        ''' compared through their own Equals.
        ''' </summary>
        Dim myApplicationKey As New CApplicationKey
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal value As CApplicationKey)
                myApplicationKey = value
            End Set
        End Property

        Dim myOpenapiApplicationEntryList As New COpenapiApplicationEntryList
        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = value
            End Set
        End Property

        Dim myOpenapiAppSetting As New COpenapiAppSetting
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal value As COpenapiAppSetting)
                myOpenapiAppSetting = value
            End Set
        End Property

        Dim myGroupAffiliationAppList As New CGroupAffiliationAppList
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = value
            End Set
        End Property

        Dim myPanelTopMenuList As New CPanelTopMenuList
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
        End Property


        ''' <summary>
        ''' For each nested member, the new CPanel receives the result of that member's Copy, not
        ''' the same reference. Replacing a nested object on the copy therefore leaves the
        ''' original's member untouched.
        ''' </summary>
        Public Overloads Function Copy() As CPanel
            Dim objAns As New CPanel
            With objAns
                .SystemAutoReset = SystemAutoReset.Copy
                .AutoReset = AutoReset.Copy
                ' Assigning the same string is enough because .NET strings are immutable. The
                ' setters replace the value rather than change it, so the original and the copy
                ' cannot affect each other through it.
                .AdfReset = AdfReset
                .NextJobReset = NextJobReset.Copy
                .AutoClearByUser = AutoClearByUser
                .NormalAndEnlargeInitialSetting = NormalAndEnlargeInitialSetting
                .EnlargedDisplay = EnlargedDisplay.Copy
                .InitialMode = InitialMode.Copy
                .ScanDisplay = ScanDisplay.Copy
                .FaxDisplay = FaxDisplay.Copy
                .JobDisplay = JobDisplay
                .CopyDisplay = CopyDisplay
                .Language = Language
                .LanguageDisplay = LanguageDisplay
                .Unit = Unit
                .DisplayJamCode = DisplayJamCode

                .ApplicationKey = ApplicationKey.Copy
                .OpenapiApplicationEntryList = OpenapiApplicationEntryList.Copy
                .OpenapiAppSetting = OpenapiAppSetting.Copy
                .GroupAffiliationAppList = GroupAffiliationAppList.Copy
                .PanelTopMenuList = PanelTopMenuList.Copy
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides means this version runs only when the argument's static
        ''' type is CPanel. Calls through Object.Equals, including collection lookups, still use
        ''' reference equality. Passing Nothing throws NullReferenceException at the first member
        ''' access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                ' Members are checked in declaration order, and each check returns at once on a
                ' mismatch. When SystemAutoReset differs, none of the later Equals calls run.
                If SystemAutoReset.Equals(.SystemAutoReset) = False Then Return False
                If AutoReset.Equals(.AutoReset) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "on" and "On" are unequal.
                ' Nothing on the other side gives False, while Nothing on this side throws.
                If AdfReset.Equals(.AdfReset) = False Then Return False
                If NextJobReset.Equals(.NextJobReset) = False Then Return False
                If AutoClearByUser.Equals(.AutoClearByUser) = False Then Return False
                If NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) = False Then Return False
                If EnlargedDisplay.Equals(.EnlargedDisplay) = False Then Return False
                If InitialMode.Equals(.InitialMode) = False Then Return False
                If ScanDisplay.Equals(.ScanDisplay) = False Then Return False
                If FaxDisplay.Equals(.FaxDisplay) = False Then Return False
                If JobDisplay.Equals(.JobDisplay) = False Then Return False
                If CopyDisplay.Equals(.CopyDisplay) = False Then Return False
                If Language.Equals(.Language) = False Then Return False
                If LanguageDisplay.Equals(.LanguageDisplay) = False Then Return False
                If Unit.Equals(.Unit) = False Then Return False
                If DisplayJamCode.Equals(.DisplayJamCode) = False Then Return False

                If ApplicationKey.Equals(.ApplicationKey) = False Then Return False
                If OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) = False Then Return False
                If OpenapiAppSetting.Equals(.OpenapiAppSetting) = False Then Return False
                If GroupAffiliationAppList.Equals(.GroupAffiliationAppList) = False Then Return False
                If PanelTopMenuList.Equals(.PanelTopMenuList) = False Then Return False
            End With
            ' Reached only when all 21 member comparisons above succeeded.
            Return True
        End Function

        ''' <summary>
        ''' Unit is compared against these as exact strings. For example, "metric" would not equal
        ''' Unit_Metric.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' These are the two values of the on/off string switches. COMMON_OFF is the starting value
        ''' of NormalAndEnlargeInitialSetting, LanguageDisplay and DisplayJamCode.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

    End Class
End Namespace
