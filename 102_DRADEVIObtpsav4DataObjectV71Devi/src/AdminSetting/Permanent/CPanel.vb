' Holds the panel settings as a mix of plain strings and nested parameter objects, each kept in a
' private field that its public property reads and writes with no validation. The string fields
' start as "" or "Off", and each object field starts as a fresh instance, so a new CPanel has no
' Nothing members until a setter stores one. Copy builds a new CPanel from the current values, and
' Equals walks the same members and stops at the first difference. Both methods call into every
' member, so callers must not leave any member set to Nothing before using them.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent

Namespace AdminSetting.Permanent

    '==============================================================================
    ''' <summary>
    ''' Panel Setting parameter
    ''' </summary>
    '''*****************************************************************************
    ''' <remarks>Panel Setting parameter.</remarks>
    '''*****************************************************************************
    Public Class CPanel

        ''' <summary>System Auto Reset</summary>
        Private mySystemAutoReset As New Parameter.CSystemAutoReset
        ''' <summary>Auto Reset</summary>
        Private myAutoReset As New Parameter.CAutoReset
        ''' <summary>adf Reset</summary>
        Private myAdfReset As String = ""
        ''' <summary>NextJobReset</summary>
        Private myNextJobReset As New Parameter.CNextJobReset
        ''' <summary>Auto Clear By User</summary>
        Private myAutoClearByUser As String = ""
        ''' <summary>NormalAndEnlargeInitialSetting</summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        ''' <summary>enlargedDisplay</summary>
        Private myEnlargedDisplay As New Parameter.CEnlargedDisplay
        ''' <summary>initialMode</summary>
        Private myInitialMode As New Parameter.CInitialMode
        ''' <summary>scan Display</summary>
        Private myScanDisplay As New Parameter.CScanDisplay
        ''' <summary>FaxDisplay</summary>
        Private myFaxDisplay As New Parameter.CFaxDisplay
        '''<summary>Job Display</summary>
        Private myJobDisplay As String = ""
        '''<summary>Copy Display</summary>
        Private myCopyDisplay As String = ""
        '''<summary>Language</summary>
        Private myLanguage As String = ""
        ''' <summary>Language Display</summary>
        Private myLanguageDisplay As String = COMMON_OFF
        '''<summary>Unit</summary>
        Private myUnit As String = ""
        '''<summary>Display Jam Code</summary>
        Private myDisplayJamCode As String = COMMON_OFF
        ''' <summary>Application Key</summary>
        Private myApplicationKey As New Parameter.CApplicationKey
        ''' <summary>Soft Key Setting</summary>
        Private mySoftKeySetting As New Parameter.CSoftKeySetting
        ''' <summary>Openapi Application Entry List</summary>
        Private myOpenapiApplicationEntryList As New Parameter.COpenapiApplicationEntryList
        ''' <summary>
        ''' Created at construction like the other object fields; OpenapiAppSetting reads and writes
        ''' this field, and Copy and Equals both call into it.
        ''' </summary>
        Private myOpenapiAppSetting As New COpenapiAppSetting
        ''' <summary>GroupAffiliationAppList</summary>
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList
        ''' <summary>Panel Top Menu List</summary>
        Private myPanelTopMenuList As New CPanelTopMenuList
        '----------------------------------------------------------------------
        ' Const Define
        '----------------------------------------------------------------------
#Region "Const Define"
        ''' <summary>Unit : metric</summary>
        Public Const Unit_Metric As String = "Metric"
        ''' <summary>Unit : inch</summary>
        Public Const Unit_Inch As String = "Inch"
        ''' <summary>Unit : inchFraction</summary>
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>COMMON ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>COMMON OFF</summary>
        Public Const COMMON_OFF As String = "Off"

#End Region

        '-----------------------------------------------------------------------------------------
        ' Data property
        '-----------------------------------------------------------------------------------------
#Region "Data Property"

        ''' <summary>System Auto Reset</summary>
        '''<value>return Parameter.CSystemAutoReset class</value>
        '''<returns>Parameter.CSystemAutoReset class</returns>
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Get
                ' Returns the stored object itself, so a caller that changes it changes this
                ' CPanel's setting too.
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As Parameter.CSystemAutoReset)
                ' Stored as given; a Nothing here makes later Copy and Equals calls on this
                ' instance throw when they reach this member.
                mySystemAutoReset = Value
            End Set
        End Property

        ''' <summary>Auto Reset</summary>
        Public Property AutoReset() As Parameter.CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As Parameter.CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        ''' <summary>adf Reset</summary>
        Public Property AdfReset() As String
            Get
                ' Returns "" until a value is set; "" is a different value from COMMON_OFF in
                ' Equals.
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                ' Any string is accepted, including values other than COMMON_ON and COMMON_OFF.
                myAdfReset = Value
            End Set
        End Property

        ''' <summary>NextJobReset</summary>
        Public Property NextJobReset() As Parameter.CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As Parameter.CNextJobReset)
                ' Stored as given; Copy later calls Copy on whatever is held here, so it must not
                ' be Nothing at that point.
                myNextJobReset = Value
            End Set
        End Property

        ''' <summary>Auto Clear By User</summary>
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                ' Stored as given, with no check against COMMON_ON or COMMON_OFF.
                myAutoClearByUser = Value
            End Set
        End Property

        ''' <summary>NormalAndEnlargeInitialSetting</summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                ' Starts as COMMON_OFF because of the field initializer, not ""; a CPanel that was
                ' never set compares equal to one set to "Off".
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal Value As String)
                ' Stored as given; Equals compares it with String.Equals, which is case-sensitive,
                ' so "off" and "Off" do not match.
                myNormalAndEnlargeInitialSetting = Value
            End Set
        End Property

        ''' <summary>InitialMode</summary>
        Public Property InitialMode() As Parameter.CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As Parameter.CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        ''' <summary>scan Display</summary>
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As Parameter.CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        ''' <summary>FaxDisplay</summary>
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As Parameter.CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        ''' <summary>Job Display</summary>
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        ''' <summary> Copy Display </summary>
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        ''' <summary> Language </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary> LanguageDisplay </summary>
        Public Property LanguageDisplay() As String
            Get
                ' Defaults to COMMON_OFF, unlike Language, which defaults to "".
                Return myLanguageDisplay
            End Get
            Set(ByVal Value As String)
                myLanguageDisplay = Value
            End Set
        End Property

        ''' <summary>Unit</summary>
        Public Property Unit() As String
            Get
                ' Returns "" until set, which matches none of the Unit_ constants.
                Return myUnit
            End Get
            Set(ByVal Value As String)
                ' Stored as given, with no check against Unit_Metric, Unit_Inch or
                ' Unit_InchFraction; any other text passes through Copy and Equals unchanged.
                myUnit = Value
            End Set
        End Property

        ''' <summary> DisplayJamCode </summary>
        Public Property DisplayJamCode() As String
            Get
                ' Defaults to COMMON_OFF through its field initializer.
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
        End Property

        ''' <summary>EnlargedDisplay</summary>
        Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal Value As Parameter.CEnlargedDisplay)
                myEnlargedDisplay = Value
            End Set
        End Property

        ''' <summary>ApplicationKey</summary>
        Public Property ApplicationKey() As Parameter.CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal Value As Parameter.CApplicationKey)
                myApplicationKey = Value
            End Set
        End Property

        ''' <summary>Soft Key Setting</summary>
        Public Property SoftKeySetting() As Parameter.CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal Value As Parameter.CSoftKeySetting)
                mySoftKeySetting = Value
            End Set
        End Property

        ''' <summary>Openapi Application Entry List</summary>
        Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal Value As Parameter.COpenapiApplicationEntryList)
                ' Stored as given; Copy and Equals both call into this member, so it must not be
                ' Nothing when they run.
                myOpenapiApplicationEntryList = Value
            End Set
        End Property
        ''' <summary>
        ''' Exposes the field created at construction; it takes part in both Copy and Equals like
        ''' the other object members.
        ''' </summary>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal Value As COpenapiAppSetting)
                ' Stored as given, with no check and no copy made by the setter itself.
                myOpenapiAppSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Group Affiliation App List
        ''' </summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal Value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = Value
            End Set
        End Property

        ''' <summary>
        ''' Panel Top Menu List
        ''' </summary>
        ''' <value>return CPanelTopMenuList class</value>
        ''' <returns>CPanelTopMenuList class</returns>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(ByVal Value As CPanelTopMenuList)
                ' Stored as given; the last object member that both Copy and Equals visit.
                myPanelTopMenuList = Value
            End Set
        End Property

#End Region

        '----------------------------------------------------------------------------
        ' Constractor and Destractor
        '----------------------------------------------------------------------------
#Region "Constractor and Destractor"
        ''' <summary>Initialize properties by default values</summary>
        ''' <remarks>Initialize properties by default values</remarks>
        Public Sub New()
        End Sub
#End Region

        '----------------------------------------------------------------------------
        ' Function - Event
        '----------------------------------------------------------------------------
#Region "Functions - Event"

        '----------------------------------------------------------------------
        ' Function for the purpose in which the file is copied the inside data 
        ' to other instances completely. 
        '************************************************************************
        ''' <summary>File copy Instance return</summary>
        ''' <returns>CPanel class</returns>
        ''' <remarks>Newly created CPanel class status should be Copied the 
        ''' inside data of this instance completely.<br/>
        ''' (Instance Copy not a Reference Copy)</remarks>
        '************************************************************************
        Public Function Copy() As CPanel
            ' The new instance first gets its own default members from the field initializers, and
            ' each one is then replaced from this instance.
            Dim objClone As New CPanel()
            With objClone

                ' Object members take the result of their own Copy method rather than this
                ' instance's reference; strings are assigned directly, because .NET strings cannot
                ' be changed in place and sharing them is harmless.
                .SystemAutoReset = SystemAutoReset.Copy
                .AutoReset = AutoReset.Copy
                ' AdfReset and the other string settings keep their exact text, including "" or
                ' values outside the declared constants.
                .AdfReset = AdfReset
                .NextJobReset = NextJobReset.Copy
                .AutoClearByUser = AutoClearByUser
                ' Copies the current value, not the COMMON_OFF default, so a clone of a CPanel set
                ' to "On" also holds "On".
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
                ' OpenapiAppSetting, GroupAffiliationAppList, SoftKeySetting and PanelTopMenuList
                ' are also cloned through their own Copy methods; the order of these assignments
                ' does not matter, because each one writes a different field of the clone.
                .OpenapiAppSetting = OpenapiAppSetting.Copy
                .GroupAffiliationAppList = GroupAffiliationAppList.Copy
                .SoftKeySetting = SoftKeySetting.Copy
                .PanelTopMenuList = PanelTopMenuList.Copy

            End With
            ' The clone is fully populated before it is returned; nothing is shared with this
            ' instance except the string values.
            Return objClone
        End Function

        '----------------------------------------------------------------------
        ' Compare with other object
        '************************************************************************
        ''' <summary>objInfo compare with CPanel class</summary>
        ''' <param name="objInfo">CPanel class</param>
        ''' <returns>True:Same Instance <br/> False:difference Instance</returns>
        ''' <remarks>Compare with other object</remarks>
        '************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            ' objInfo must not be Nothing, because each check below reads one of its members.
            With objInfo
                ' Each check calls Equals on this instance's member, so a Nothing member here
                ' throws, while a Nothing member only on objInfo's side just counts as a
                ' difference; what counts as equal for the nested objects is decided by their own
                ' Equals.
                If Not (SystemAutoReset.Equals(.SystemAutoReset)) Then Return False
                If Not (AutoReset.Equals(.AutoReset)) Then Return False
                ' Strings use String.Equals, which is ordinal and case-sensitive; for example,
                ' "On" against "on" returns False here.
                If Not (AdfReset.Equals(.AdfReset)) Then Return False
                If Not (NextJobReset.Equals(.NextJobReset)) Then Return False
                If Not (AutoClearByUser.Equals(.AutoClearByUser)) Then Return False
                ' Example: two new instances both hold "Off" here and pass this check, while "Off"
                ' against "" fails it, even though neither value was explicitly set to "On".
                If Not (NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting)) Then Return False

                If Not (EnlargedDisplay.Equals(.EnlargedDisplay)) Then Return False
                If Not (InitialMode.Equals(.InitialMode)) Then Return False
                If Not (ScanDisplay.Equals(.ScanDisplay)) Then Return False
                If Not (FaxDisplay.Equals(.FaxDisplay)) Then Return False

                ' JobDisplay, CopyDisplay, Language and Unit all default to "", so two new
                ' instances match on them; after one side is set, any difference in text,
                ' including case, fails the check.
                If Not (JobDisplay.Equals(.JobDisplay)) Then Return False
                If Not (CopyDisplay.Equals(.CopyDisplay)) Then Return False
                If Not (Language.Equals(.Language)) Then Return False
                If Not (LanguageDisplay.Equals(.LanguageDisplay)) Then Return False
                If Not (Unit.Equals(.Unit)) Then Return False
                If Not (DisplayJamCode.Equals(.DisplayJamCode)) Then Return False

                ' The object members are compared in a different order from Copy; the order only
                ' decides which difference ends the walk first, not the outcome.
                If Not (ApplicationKey.Equals(.ApplicationKey)) Then Return False
                If Not (OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList)) Then Return False
                If Not (OpenapiAppSetting.Equals(.OpenapiAppSetting)) Then Return False
                If Not (GroupAffiliationAppList.Equals(.GroupAffiliationAppList)) Then Return False
                If Not (PanelTopMenuList.Equals(.PanelTopMenuList)) Then Return False
                ' SoftKeySetting is checked last, after PanelTopMenuList, even though it is
                ' declared earlier.
                If Not (SoftKeySetting.Equals(.SoftKeySetting)) Then Return False
            End With


            ' Reached only when every member has passed its check.
            Return True
        End Function
#End Region

    End Class
End Namespace
