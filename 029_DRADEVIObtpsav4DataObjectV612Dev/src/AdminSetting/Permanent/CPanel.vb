' Holds the panel-related permanent admin settings as one object: nine values are plain strings
' and thirteen are parameter objects, each behind a get/set property that does no checking. Every
' field starts filled in, with the parameter objects freshly constructed and the strings set to ""
' or COMMON_OFF, so a new instance can be copied or compared at once. Copy builds a separate
' CPanel by passing each parameter object through its own Copy and assigning each string across.
' Equals walks the same twenty-two properties and stops at the first one that differs.
Option Strict On
Option Explicit On
Imports System.IO.IsolatedStorage
Namespace AdminSetting.Permanent
    Public Class CPanel
#Region "Field variables"
        ' --------------------------------------
        ' System Auto Reset
        ' --------------------------------------
        Private mySystemAutoReset As New Device.AdminSetting.Permanent.Parameter.CSystemAutoReset
        ' --------------------------------------
        ' Auto Reset
        ' --------------------------------------
        Private myAutoReset As New Device.AdminSetting.Permanent.Parameter.CAutoReset
        ' --------------------------------------
        ' ADF Reset
        ' --------------------------------------
        Private myAdfReset As String = ""
        ' --------------------------------------
        ' Next Job Reset
        ' --------------------------------------
        Private myNextJobReset As New Device.AdminSetting.Permanent.Parameter.CNextJobReset
        ' --------------------------------------
        ' Auto Clear By User
        ' --------------------------------------
        Private myAutoClearByUser As String = ""
        ' --------------------------------------
        ' NormalAndEnlargeInitialSetting
        ' --------------------------------------
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        ''' <summary>
        ''' Default Mode for Normal Display
        ''' </summary>  
        Private myEnlargedDisplay As New Device.AdminSetting.Permanent.Parameter.CEnlargedDisplay
        ' --------------------------------------
        ' Initial Mode Select
        ' --------------------------------------
        Private myInitialMode As New Device.AdminSetting.Permanent.Parameter.CInitialMode
        ' --------------------------------------
        ' Scan Display
        ' --------------------------------------
        Private myScanDisplay As New Device.AdminSetting.Permanent.Parameter.CScanDisplay
        ' --------------------------------------
        ' Fax Display
        ' --------------------------------------
        Private myFaxDisplay As New Device.AdminSetting.Permanent.Parameter.CFaxDisplay
        ' --------------------------------------
        ' Job Display
        ' --------------------------------------
        Private myJobDisplay As String = ""
        ' --------------------------------------
        ' Copy Display
        ' --------------------------------------
        Private myCopyDisplay As String = ""
        ' --------------------------------------
        ' Language
        ' --------------------------------------
        Private myLanguage As String = ""
        ' --------------------------------------
        ' Language Display
        ' --------------------------------------
        Private myLanguageDisplay As String = COMMON_OFF
        ' --------------------------------------
        ' Unit
        ' --------------------------------------
        Private myUnit As String = ""
        ' --------------------------------------
        ' DisplayJamCode
        ' --------------------------------------
        Private myDisplayJamCode As String = COMMON_OFF
        ' --------------------------------------
        ' Appliaction Key
        ' --------------------------------------
        Private myApplicationKey As New Device.AdminSetting.Permanent.Parameter.CApplicationKey
        ' --------------------------------------
        ' SoftKeySetting
        ' --------------------------------------
        Private mySoftKeySetting As New Device.AdminSetting.Permanent.Parameter.CSoftKeySetting
        ' --------------------------------------
        ' OpenApi Application Entry List
        ' --------------------------------------
        Private myOpenapiApplicationEntryList As New Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList
        ' --------------------------------------
        ' OpenApi Application Setting
        ' --------------------------------------
        Private myOpenapiAppSetting As New COpenapiAppSetting
        ' --------------------------------------
        ' GroupAffiliationAppList
        ' --------------------------------------
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList
        ' --------------------------------------
        ' Panel TopMenu List
        ' --------------------------------------
        Private myPanelTopMenuList As New CPanelTopMenuList

#End Region



#Region "Definitions"
        ''' <summary>
        ''' These are the three unit strings; the Unit setter does not check against them, and a new
        ''' CPanel starts with Unit as "", which matches none of the three.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' These are the on/off strings. NormalAndEnlargeInitialSetting, LanguageDisplay and
        ''' DisplayJamCode start at COMMON_OFF. Equals matches exactly and case-sensitively, so "on"
        ''' and COMMON_ON count as different.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
        ' --------------------------------------
        ' System Auto Reset
        ' --------------------------------------
        ''' <summary>
        ''' SystemAutoReset
        ''' </summary>
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Set(ByVal value As Parameter.CSystemAutoReset)
                ' The object is stored as given, with no validation and no call to its Copy. Take
                ' Copy first when the source must stay independent of this instance.
                mySystemAutoReset = value
            End Set
            Get
                Return mySystemAutoReset
            End Get
        End Property
        ' --------------------------------------
        ' Auto Reset
        ' --------------------------------------
        ''' <summary>
        ''' AutoReset
        ''' </summary>
        Public Property AutoReset() As Parameter.CAutoReset
            Set(ByVal value As Parameter.CAutoReset)
                myAutoReset = value
            End Set
            Get
                Return myAutoReset
            End Get
        End Property
        ' --------------------------------------
        ' ADF Reset
        ' --------------------------------------
        ''' <summary>
        ''' ADFReset
        ''' </summary>
        Public Property AdfReset() As String
            Set(ByVal value As String)
                ' String setters accept any text, including Nothing. Copy carries a Nothing across
                ' unchanged, but it makes this instance's Equals throw NullReferenceException at
                ' this property, while a Nothing on the other side only compares unequal.
                myAdfReset = value
            End Set
            Get
                Return myAdfReset
            End Get
        End Property
        ' --------------------------------------
        ' Next Job Reset
        ' --------------------------------------
        ''' <summary>
        ''' NextJobReset
        ''' </summary>
        Public Property NextJobReset() As Parameter.CNextJobReset
            Set(ByVal value As Parameter.CNextJobReset)
                myNextJobReset = value
            End Set
            Get
                Return myNextJobReset
            End Get
        End Property
        ' --------------------------------------
        ' Auto Clear By User
        ' --------------------------------------
        ''' <summary>
        ''' AutoClearByUser
        ''' </summary>
        Public Property AutoClearByUser() As String
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
            Get
                Return myAutoClearByUser
            End Get
        End Property

        ' --------------------------------------
        ' Nomal Display And Enlarge Display Initial Setting
        ' --------------------------------------
        ''' <summary>
        ''' NormalAndEnlargeInitialSetting
        ''' </summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Set(ByVal value As String)
                ' This is one of the three string settings that start at COMMON_OFF rather than
                ' "". A fresh CPanel and one whose value was set to "" therefore compare unequal
                ' here.
                myNormalAndEnlargeInitialSetting = value
            End Set
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
        End Property

        ' --------------------------------------
        Public Property InitialMode() As Parameter.CInitialMode
            Set(ByVal value As Parameter.CInitialMode)
                myInitialMode = value
            End Set
            Get
                Return myInitialMode
            End Get
        End Property
        ' --------------------------------------
        ' Scan Display
        ' --------------------------------------
        ''' <summary>
        ''' ScanDisplay
        ''' </summary>
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Set(ByVal value As Parameter.CScanDisplay)
                myScanDisplay = value
            End Set
            Get
                Return myScanDisplay
            End Get
        End Property
        ' --------------------------------------
        ' Fax Display
        ' --------------------------------------
        ''' <summary>
        ''' FaxDisplay
        ''' </summary>
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Set(ByVal value As Parameter.CFaxDisplay)
                myFaxDisplay = value
            End Set
            Get
                Return myFaxDisplay
            End Get
        End Property

        ' --------------------------------------
        ' Job Display
        ' --------------------------------------
        ''' <summary>
        ''' JobDisplay
        ''' </summary>
        Public Property JobDisplay() As String
            Set(ByVal value As String)
                myJobDisplay = value
            End Set
            Get
                Return myJobDisplay
            End Get
        End Property

        ' --------------------------------------
        ' Copy Display
        ' --------------------------------------
        ''' <summary>
        ''' CopyDisplay
        ''' </summary>
        Public Property CopyDisplay() As String
            Set(ByVal value As String)
                myCopyDisplay = value
            End Set
            Get
                Return myCopyDisplay
            End Get
        End Property

        ' --------------------------------------
        ' Language
        ' --------------------------------------
        ''' <summary>
        ''' Language
        ''' </summary>
        Public Property Language() As String
            Set(ByVal value As String)
                myLanguage = value
            End Set
            Get
                Return myLanguage
            End Get
        End Property

        ' --------------------------------------
        ' LanguageDisplay
        ' --------------------------------------
        ''' <summary>
        ''' LanguageDisplay
        ''' </summary>
        Public Property LanguageDisplay() As String
            Set(ByVal value As String)
                ' This setting starts at COMMON_OFF, like DisplayJamCode, so a fresh instance
                ' already holds a valid on/off value.
                myLanguageDisplay = value
            End Set
            Get
                Return myLanguageDisplay
            End Get
        End Property

        ' --------------------------------------
        Public Property Unit() As String
            Set(ByVal value As String)
                ' Any string is kept as is, including values other than Unit_Metric, Unit_Inch and
                ' Unit_InchFraction, and also the starting "".
                myUnit = value
            End Set
            Get
                Return myUnit
            End Get
        End Property
        ' --------------------------------------
        ' DisplayJamCode
        ' --------------------------------------
        ''' <summary>
        ''' DisplayJamCode
        ''' </summary>
        Public Property DisplayJamCode() As String
            Set(ByVal value As String)
                myDisplayJamCode = value
            End Set
            Get
                Return myDisplayJamCode
            End Get
        End Property

        ''' <summary>
        ''' This property is declared after DisplayJamCode, but Copy and Equals handle it right
        ''' after NormalAndEnlargeInitialSetting. Where it sits in the class has no effect on either
        ''' method.
        ''' </summary>
        Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
            Set(ByVal value As Parameter.CEnlargedDisplay)
                myEnlargedDisplay = value
            End Set
            Get
                Return myEnlargedDisplay
            End Get
        End Property

        ' --------------------------------------
        ' Appliaction Key
        ' --------------------------------------
        ''' <summary>
        ''' ApplicationKey
        ''' </summary>
        Public Property ApplicationKey() As Parameter.CApplicationKey
            Set(ByVal value As Parameter.CApplicationKey)
                myApplicationKey = value
            End Set
            Get
                Return myApplicationKey
            End Get
        End Property
        ' --------------------------------------
        ' SoftKeySetting
        ' --------------------------------------
        ''' <summary>
        ''' SoftKeySetting
        ''' </summary>
        Public Property SoftKeySetting() As Parameter.CSoftKeySetting
            Set(ByVal Value As Parameter.CSoftKeySetting)
                mySoftKeySetting = Value
            End Set
            Get
                Return mySoftKeySetting
            End Get
        End Property

        Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
            Set(ByVal Value As Parameter.COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = Value
            End Set
            Get
                Return myOpenapiApplicationEntryList
            End Get
        End Property

        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Set(ByVal Value As COpenapiAppSetting)
                myOpenapiAppSetting = Value
            End Set
            Get
                Return myOpenapiAppSetting
            End Get
        End Property
        ' --------------------------------------
        ' GroupAffiliationAppList
        ' --------------------------------------
        ''' <summary>
        ''' GroupAffiliationAppList
        ''' </summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Set(ByVal value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = value
            End Set
            Get
                Return myGroupAffiliationAppList
            End Get
        End Property
        ' --------------------------------------
        ' Panel TopMenu List
        ' --------------------------------------
        ''' <summary>
        ''' Panel TopMenu List
        ''' </summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Set(ByVal value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
            Get
                Return myPanelTopMenuList
            End Get
        End Property

#End Region

#Region "Copy"
        ' --------------------------------------------------------------------------------
        ' Copy
        ' --------------------------------------------------------------------------------
        Public Function Copy() As CPanel
            ' The new CPanel first constructs its own default field values. Every one of them is
            ' overwritten below, so none of those defaults survive into the result.
            Dim objCopyTo As New CPanel
            With objCopyTo
                ' Parameter objects are handed to their own Copy rather than assigned across. The
                ' result therefore does not share this instance's objects, as far as those Copy
                ' methods produce new ones.
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                ' Strings are assigned directly. .NET strings are immutable, so the shared value
                ' cannot change underneath either CPanel; a later set on one instance rebinds only
                ' that instance's field.
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy
                .AutoClearByUser = Me.AutoClearByUser
                .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
                .EnlargedDisplay = Me.EnlargedDisplay.Copy
                ' Each property must appear once in this block. A property left out here would
                ' keep the freshly constructed default in the copy, and Equals against the source
                ' would then usually fail on it.
                .InitialMode = Me.InitialMode.Copy
                .ScanDisplay = Me.ScanDisplay.Copy
                .FaxDisplay = Me.FaxDisplay.Copy
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                .LanguageDisplay = Me.LanguageDisplay
                .Unit = Me.Unit
                .DisplayJamCode = Me.DisplayJamCode
                .ApplicationKey = Me.ApplicationKey.Copy
                .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy
                .OpenapiAppSetting = Me.OpenapiAppSetting.Copy
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy
                .SoftKeySetting = Me.SoftKeySetting.Copy
                ' All twenty-two properties are set, matching the twenty-two comparisons in
                ' Equals. Copy(x).Equals(x) therefore holds whenever each nested Copy yields an
                ' object its own Equals accepts.
                .PanelTopMenuList = Me.PanelTopMenuList.Copy
            End With
            Return objCopyTo
        End Function

#End Region

#Region "Equals"
        ' --------------------------------------------------------------------------------
        ' Equals
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            ' objInfo must not be Nothing, because the first member access on it throws
            ' NullReferenceException. This is declared Overloads with a CPanel parameter, so under
            ' Option Strict an argument typed as Object resolves to Object.Equals, not to this
            ' comparison.
            With objInfo
                ' Each check returns False at the first difference, and later properties are not
                ' evaluated. The order affects only how much work is done, not whether the result
                ' is True.
                If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then Return False
                If Me.AutoReset.Equals(.AutoReset) = False Then Return False
                ' This is String.Equals(String): an ordinal, case-sensitive match. Nothing on this
                ' side throws; Nothing on the other side returns False.
                If Me.AdfReset.Equals(.AdfReset) = False Then Return False
                If Me.NextJobReset.Equals(.NextJobReset) = False Then Return False
                If Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then Return False
                If Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) = False Then Return False
                If Me.EnlargedDisplay.Equals(.EnlargedDisplay) = False Then Return False
                If Me.InitialMode.Equals(.InitialMode) = False Then Return False
                If Me.ScanDisplay.Equals(.ScanDisplay) = False Then Return False
                If Me.FaxDisplay.Equals(.FaxDisplay) = False Then Return False
                If Me.JobDisplay.Equals(.JobDisplay) = False Then Return False
                If Me.CopyDisplay.Equals(.CopyDisplay) = False Then Return False
                If Me.Language.Equals(.Language) = False Then Return False
                If Me.LanguageDisplay.Equals(.LanguageDisplay) = False Then Return False
                ' Worked case: with Me.Unit "Metric" and objInfo.Unit "metric", the match fails
                ' here and the method returns False without comparing DisplayJamCode or the
                ' properties after it.
                If Me.Unit.Equals(.Unit) = False Then Return False
                If Me.DisplayJamCode.Equals(.DisplayJamCode) = False Then Return False
                If Me.ApplicationKey.Equals(.ApplicationKey) = False Then Return False
                If Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) = False Then Return False
                If Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) = False Then Return False
                If Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) = False Then Return False
                ' PanelTopMenuList is checked before SoftKeySetting, the reverse of their order in
                ' Copy. Because every check must pass, this changes nothing in the outcome.
                If Me.PanelTopMenuList.Equals(.PanelTopMenuList) = False Then Return False
                If Me.SoftKeySetting.Equals(.SoftKeySetting) = False Then Return False
            End With
            ' This line is reached only when all twenty-two comparisons have matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
