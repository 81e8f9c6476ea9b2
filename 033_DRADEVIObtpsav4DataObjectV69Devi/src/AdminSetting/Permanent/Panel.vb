' Holds the administrator's permanent panel settings as plain data objects. CPanel combines nested
' setting objects (auto reset, displays, keys, app lists, top menu) with string-valued options.
' CPaperFeedTray wraps a single tray setting collection. Each class starts with defaults from its
' empty constructor and is then filled through its properties. Copy builds a new instance:
' object-typed members come from each member's own Copy and strings are assigned directly. Equals
' walks the same members and returns False at the first mismatch, so both methods must be extended
' together whenever a property is added.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPanel

        ''' <summary>
        ''' These are the spellings for the Unit property. None of them is the default: myUnit
        ''' starts as an empty string, so a freshly built CPanel reports an empty Unit until one of
        ''' these is assigned.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric" 'Metric
        Public Const Unit_Inch As String = "Inch" 'Inch
        Public Const Unit_InchFraction As String = "InchFraction" 'Inch by fraction

        ''' <summary>
        ''' These are the on/off spellings used as defaults below. Equals compares strings exactly,
        ''' so "on" and "On" count as different values.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "Property"

        ''' <summary>Auto Reset: System information</summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property
        ''' <summary>
        ''' Each object-typed backing field is created eagerly with New, so a default CPanel never
        ''' holds Nothing here. Copy and Equals call methods on these fields and rely on that,
        ''' unless a caller assigns Nothing through a setter.
        ''' </summary>
        Private mySystemAutoReset As New CSystemAutoReset() 'Auto Reset: System information

        ''' <summary>Auto Reset: Auto Reset</summary>
        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As CAutoReset)
                myAutoReset = Value
            End Set
        End Property
        Private myAutoReset As New CAutoReset()

        ''' <summary>Auto Reset: Exclude ADF</summary>
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property
        ''' <summary>
        ''' This starts as an empty string, so a default instance and one set to any explicit value
        ''' such as COMMON_OFF compare unequal in Equals.
        ''' </summary>
        Private myAdfReset As String = ""

        ''' <summary>Next Job Reset</summary>
        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property
        Private myNextJobReset As New CNextJobReset()

        ''' <summary>Auto Clear by Users</summary>
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property
        Private myAutoClearByUser As String = "" 'Exclude Sys: XXXX sec, Disable, Exclude AdF: XXXX sec, Disable

        ''' <summary>Normal and Enlarge Initial Setting</summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal Value As String)
                myNormalAndEnlargeInitialSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' This defaults to COMMON_OFF, as do LanguageDisplay and DisplayJamCode, so these three
        ''' fields compare equal between two default-built CPanel instances.
        ''' </summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF

        ''' <summary>ENLARGED DISPLAY</summary>
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal Value As CEnlargedDisplay)
                myEnlargedDisplay = Value
            End Set
        End Property
        Private myEnlargedDisplay As New CEnlargedDisplay()


        ''' <summary>INITIAL MODE</summary>
        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As CInitialMode)
                myInitialMode = Value
            End Set
        End Property
        Private myInitialMode As New CInitialMode()

        ''' <summary>Scan Display</summary>
        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property
        Private myScanDisplay As New CScanDisplay

        ''' <summary>
        ''' Fax display options are kept as their own object and go through CFaxDisplay's Copy and
        ''' Equals, like the other nested settings.
        ''' </summary>
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property
        Private myFaxDisplay As New CFaxDisplay()

        ''' <summary>
        ''' JobDisplay, CopyDisplay and Language are strings that the setters store without any
        ''' check. Whatever is assigned is copied and compared verbatim.
        ''' </summary>
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property
        Private myJobDisplay As String = ""

        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property
        Private myCopyDisplay As String = ""

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        Private myLanguage As String = ""

        ''' <summary>Language Display</summary>
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal Value As String)
                myLanguageDisplay = Value
            End Set
        End Property
        Private myLanguageDisplay As String = COMMON_OFF

        ''' <summary>UNIT</summary>
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property
        ''' <summary>
        ''' The Unit_* constants above give three spellings, including Unit_InchFraction.
        ''' </summary>
        Private myUnit As String = "" 'Metric, Inch

        ''' <summary>Display Jam Code</summary>
        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
        End Property
        Private myDisplayJamCode As String = COMMON_OFF

        ''' <summary>Application Key</summary>
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal Value As CApplicationKey)
                myApplicationKey = Value
            End Set
        End Property
        Private myApplicationKey As New CApplicationKey

        ''' <summary>SoftKeySetting</summary>
        Public Property SoftKeySetting() As CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal Value As CSoftKeySetting)
                mySoftKeySetting = Value
            End Set
        End Property
        Private mySoftKeySetting As New CSoftKeySetting


        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal Value As COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = Value
            End Set
        End Property
        Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList

        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal Value As COpenapiAppSetting)
                myOpenapiAppSetting = Value
            End Set
        End Property
        Private myOpenapiAppSetting As New COpenapiAppSetting

        ''' <summary>Group Affiliation Group ID</summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal Value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = Value
            End Set
        End Property
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList

        ''' <summary>
        ''' PanelTopMenuList uses a lowercase setter parameter but otherwise follows the same
        ''' pattern, and it is included in both Copy and Equals.
        ''' </summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
        End Property
        Private myPanelTopMenuList As New CPanelTopMenuList

#End Region


#Region "Constructor & Destructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy constructor
        ''' </summary>
        Public Function Copy() As CPanel
            ' Copy starts from a default-constructed CPanel and then overwrites each listed
            ' property. Any property left out of the With block would silently keep its
            ' constructor default in the copy.
            Dim objNewInstance As New CPanel

            With objNewInstance
                ' Object-typed members take the result of their own Copy rather than the same
                ' reference. Reassigning a nested property on one CPanel therefore does not affect
                ' the other.
                .SystemAutoReset = SystemAutoReset.Copy
                .AutoReset = AutoReset.Copy
                ' Strings are assigned directly. .NET strings are immutable, so sharing the
                ' reference between the original and the copy cannot let one change the other.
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
                ' ApplicationKey and SoftKeySetting sit in different places in this block.
                ' Position does not matter, since each assignment touches only its own property.
                .ApplicationKey = ApplicationKey.Copy

                .OpenapiApplicationEntryList = OpenapiApplicationEntryList.Copy
                .OpenapiAppSetting = OpenapiAppSetting.Copy

                .GroupAffiliationAppList = GroupAffiliationAppList.Copy
                .SoftKeySetting = SoftKeySetting.Copy
                .PanelTopMenuList = PanelTopMenuList.Copy
            End With

            Return objNewInstance

        End Function

        ''' <summary>
        ''' Comparator
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean

            ' objInfo must not be Nothing, because its members are read inside the With block.
            ' Each member of this instance must also be non-Nothing, because Equals is called on
            ' it. The string checks use String.Equals, which is an ordinal, case-sensitive
            ' comparison.
            With objInfo

                If SystemAutoReset.Equals(.SystemAutoReset) = False Then
                    Return False
                End If
                If AutoReset.Equals(.AutoReset) = False Then
                    Return False
                End If
                If AdfReset.Equals(.AdfReset) = False Then
                    Return False
                End If
                If NextJobReset.Equals(.NextJobReset) = False Then
                    Return False
                End If
                If AutoClearByUser.Equals(.AutoClearByUser) = False Then
                    Return False
                End If

                If NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) = False Then
                    Return False
                End If
                If EnlargedDisplay.Equals(.EnlargedDisplay) = False Then
                    Return False
                End If

                If InitialMode.Equals(.InitialMode) = False Then
                    Return False
                End If
                If ScanDisplay.Equals(.ScanDisplay) = False Then
                    Return False
                End If
                If FaxDisplay.Equals(.FaxDisplay) = False Then
                    Return False
                End If
                If JobDisplay.Equals(.JobDisplay) = False Then
                    Return False
                End If
                If CopyDisplay.Equals(.CopyDisplay) = False Then
                    Return False
                End If
                If Language.Equals(.Language) = False Then
                    Return False
                End If
                If LanguageDisplay.Equals(.LanguageDisplay) = False Then
                    Return False
                End If
                If Unit.Equals(.Unit) = False Then
                    Return False
                End If
                If DisplayJamCode.Equals(.DisplayJamCode) = False Then
                    Return False
                End If
                If ApplicationKey.Equals(.ApplicationKey) = False Then
                    Return False
                End If
                If OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) = False Then
                    Return False
                End If
                If OpenapiAppSetting.Equals(.OpenapiAppSetting) = False Then
                    Return False
                End If
                If GroupAffiliationAppList.Equals(.GroupAffiliationAppList) = False Then
                    Return False
                End If
                ' PanelTopMenuList is checked before SoftKeySetting here, the reverse of Copy's
                ' order. The order only affects which mismatch is found first, never the result.
                If PanelTopMenuList.Equals(.PanelTopMenuList) = False Then
                    Return False
                End If
                If SoftKeySetting.Equals(.SoftKeySetting) = False Then
                    Return False
                End If
            End With

            ' This is reached only when every listed member matched.
            Return True

        End Function

#End Region

    End Class


    ''' <summary>Paper Feed Tray</summary>
    Public Class CPaperFeedTray


#Region "Property"

        ''' <summary>
        ''' The list starts as a new CTraySettingCollection created with the field, so a default
        ''' CPaperFeedTray does not hold Nothing here.
        ''' </summary>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property
        Private myTraySettingList As New CTraySettingCollection()

#End Region

#Region "Constructor & Destructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy constructor
        ''' </summary>
        Public Function Copy() As CPaperFeedTray
            ' This follows the same pattern as CPanel.Copy: a default instance whose list is
            ' replaced by the result of the list's own Copy.
            Dim objNewInstance As New CPaperFeedTray

            With objNewInstance
                .TraySettingList = TraySettingList.Copy
            End With

            Return objNewInstance

        End Function

        ''' <summary>
        ''' Comparator
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            With objInfo

                ' The whole comparison rests on CTraySettingCollection.Equals. objInfo must not be
                ' Nothing, and neither may this instance's list.
                If TraySettingList.Equals(.TraySettingList) = False Then
                    Return False
                End If

            End With

            ' This is reached only when the tray lists matched.
            Return True

        End Function

#End Region

    End Class
End Namespace
