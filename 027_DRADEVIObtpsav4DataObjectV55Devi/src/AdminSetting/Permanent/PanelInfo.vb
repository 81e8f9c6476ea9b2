' Holds a device's permanent panel admin settings as one editable object, plus a small holder for
' paper feed tray settings. The settings are a mix of plain strings, such as on/off flags,
' language and unit, and nested setting objects. Each class has a Copy that builds a new instance
' through the property setters, and an Equals that compares setting by setting and stops at the
' first difference. Nothing here checks the values, so a caller can store any string or Nothing.
' Copy and Equals only behave as expected when no member is Nothing.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent

Namespace AdminSetting.Permanent

    Public Class CPanel

        ''' <summary>
        ''' Each nested setting object is created here, so a freshly constructed panel can go
        ''' straight into Copy or Equals. Both call members on these objects without checking for
        ''' Nothing.
        ''' </summary>
        Private mySystemAutoReset As New CSystemAutoReset
        Private myAutoReset As New CAutoReset
        ''' <summary>
        ''' String settings with no stated default start as "". Equals calls String.Equals on each
        ''' one, so storing Nothing in any of them makes Equals throw a NullReferenceException.
        ''' </summary>
        Private myAdfReset As String = ""
        Private myNextJobReset As New CNextJobReset
        Private myAutoClearByUser As String = ""
        ''' <summary>
        ''' Starts as COMMON_OFF ("Off") rather than "". A new panel is therefore unequal to one
        ''' loaded with an empty value here; the same applies to LanguageDisplay and DisplayJamCode.
        ''' </summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        Private myEnlargedDisplay As New CEnlargedDisplay
        Private myInitialMode As New CInitialMode
        Private myScanDisplay As New CScanDisplay
        Private myFaxDisplay As New CFaxDisplay
        Private myJobDisplay As String = ""
        Private myCopyDisplay As String = ""
        Private myLanguage As String = ""
        Private myLanguageDisplay As String = COMMON_OFF
        ''' <summary>
        ''' Defaults to "", which matches none of Unit_Metric, Unit_Inch or Unit_InchFraction. The
        ''' setter takes any string, so the set of accepted values is not enforced in this class.
        ''' </summary>
        Private myUnit As String = ""
        Private myDisplayJamCode As String = COMMON_OFF
        Private myApplicationKey As New CApplicationKey
        Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList
        Private myOpenapiAppSetting As New COpenapiAppSetting
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList
        Private myPanelTopMenuList As New CPanelTopMenuList

        ''' <summary>
        ''' Suggested values for Unit. Equals compares strings ordinally and case-sensitively, so
        ''' "metric" and "Metric" count as different settings.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' On/off values for the flag-style string settings. As with the unit values, "on" would
        ''' not equal COMMON_ON in Equals.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Setters store the given object without checks. Assigning Nothing to any nested setting
        ''' makes the later Copy or Equals call on it throw.
        ''' </summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                mySystemAutoReset = value
            End Set
        End Property

        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                myAutoReset = value
            End Set
        End Property

        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property

        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                myNextJobReset = value
            End Set
        End Property

        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property

        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                myInitialMode = value
            End Set
        End Property

        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                myScanDisplay = value
            End Set
        End Property

        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                myFaxDisplay = value
            End Set
        End Property

        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal value As String)
                myJobDisplay = value
            End Set
        End Property

        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal value As String)
                myCopyDisplay = value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal value As String)
                myLanguageDisplay = value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal value As String)
                myDisplayJamCode = value
            End Set
        End Property

        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal value As CEnlargedDisplay)
                myEnlargedDisplay = value
            End Set
        End Property

        Public Property ApplicationKey() As CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal value As CApplicationKey)
                myApplicationKey = value
            End Set
        End Property

        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = value
            End Set
        End Property

        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal value As COpenapiAppSetting)
                myOpenapiAppSetting = value
            End Set
        End Property

        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = value
            End Set
        End Property

        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
        End Property


        ''' <summary>
        ''' Builds the clone through the function's own return variable. Inside With Copy, the
        ''' dotted names write to the new panel and the unqualified names read from this one.
        ''' Strings are assigned directly because .NET strings are immutable. Each nested setting
        ''' goes through its own Copy, so replacing members on the clone leaves this panel's objects
        ''' in place.
        ''' </summary>
        Public Function Copy() As CPanel
            Copy = New CPanel

            With Copy
                .SystemAutoReset = SystemAutoReset.Copy
                .AutoReset = AutoReset.Copy
                .AdfReset = AdfReset
                .NextJobReset = NextJobReset.Copy
                .AutoClearByUser = AutoClearByUser
                .NormalAndEnlargeInitialSetting = NormalAndEnlargeInitialSetting

                ' These display and mode objects are cloned the same way; if any of them is
                ' Nothing here, the call to its Copy throws.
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
                ' ApplicationKey and OpenapiAppSetting are called with explicit parentheses while
                ' the others are not; in VB both forms invoke the same parameterless Copy.
                .ApplicationKey = ApplicationKey.Copy()

                ' The application and menu lists rely on their own Copy methods for how deeply the
                ' entries are duplicated.
                .OpenapiApplicationEntryList = OpenapiApplicationEntryList.Copy
                .OpenapiAppSetting = OpenapiAppSetting.Copy()
                .GroupAffiliationAppList = GroupAffiliationAppList.Copy
                .PanelTopMenuList = PanelTopMenuList.Copy
            End With
        End Function

        ''' <summary>
        ''' Compares every setting of this panel with objInfo and returns False at the first
        ''' mismatch. objInfo must not be Nothing, because reading its members inside the With block
        ''' would throw. Nested objects are compared by their own Equals overloads.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                ' Checks run top to bottom and stop early. For example, if AutoReset differs, none
                ' of the later 19 settings are examined.
                If SystemAutoReset.Equals(.SystemAutoReset) = False Then Return False
                If AutoReset.Equals(.AutoReset) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "" and "Off" differ, and so do
                ' "On" and "on". A Nothing on the objInfo side simply gives False, while Nothing
                ' on this side throws.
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
                ' ApplicationKey's equality depends entirely on CApplicationKey.Equals.
                If ApplicationKey.Equals(.ApplicationKey) = False Then Return False

                If OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) = False Then Return False
                If OpenapiAppSetting.Equals(.OpenapiAppSetting) = False Then Return False
                If GroupAffiliationAppList.Equals(.GroupAffiliationAppList) = False Then Return False
                If PanelTopMenuList.Equals(.PanelTopMenuList) = False Then Return False
            End With

            ' Reached only when all 21 comparisons above matched.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Wraps a single tray settings collection, with Copy and Equals following the same pattern as
    ''' CPanel.
    ''' </summary>
    Public Class CPaperFeedTray
        Private myTraySettingList As New CTraySettingCollection

        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property

        ''' <summary>
        ''' The clone gets a copy of the collection made by its own Copy, rather than this tray's
        ''' collection object.
        ''' </summary>
        Public Function Copy() As CPaperFeedTray
            Copy = New CPaperFeedTray

            With Copy
                .TraySettingList = TraySettingList.Copy
            End With
        End Function

        ''' <summary>
        ''' Equality rests solely on the collection's Equals. objInfo must not be Nothing, and
        ''' neither may either tray's collection on this side.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                If TraySettingList.Equals(.TraySettingList) = False Then Return False
            End With

            ' Only reached when the collections compared equal.
            Return True
        End Function


    End Class

End Namespace
