' Two settings containers keep administrator values as strings and nested parameter objects, with
' a default instance in every field. CPanel holds the display, reset, language, unit, soft-key and
' application-list settings. CPaperFeedTray holds a single tray-setting collection. Both follow
' one pattern: properties store and return their backing fields directly, Copy builds a fresh
' instance and fills it through those setters using each nested object's own Copy, and Equals
' checks the same fields one by one. Any field added to either class must be added to its Copy and
' its Equals, or copies and comparisons will silently ignore it.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Of the 22 backing fields, 16 are nested objects created at construction and 6 start as "",
    ''' so a new instance never returns Nothing from a getter unless a caller assigns Nothing.
    ''' </summary>
    Public Class CPanel
        ''' <summary>System auto reset default setting</summary>
        Dim mySystemAutoReset As New Parameter.CSystemAutoReset
        ''' <summary>Reset default setting</summary>
        Dim myAutoReset As New Parameter.CAutoReset
        ''' <summary>ADF Reset</summary>
        Dim myAdfReset As String = ""
        ''' <summary>Next Job Reset</summary>
        Dim myNextJobReset As New Parameter.CNextJobReset
        ''' <summary>Auto Clear By User</summary>
        Dim myAutoClearByUser As String = ""
        ''' <summary>
        ''' COMMON_OFF is declared further down, but a VB Const is usable anywhere in its class, so
        ''' this field starts as "Off". LanguageDisplay and DisplayJamCode start the same way.
        ''' </summary>
        Dim myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        ''' <summary>Enlarged Display</summary>
        Dim myEnlargedDisplay As New Parameter.CEnlargedDisplay
        ''' <summary>Initial Mode</summary>
        Dim myInitialMode As New Parameter.CInitialMode
        ''' <summary>Scan Display</summary>
        Dim myScanDisplay As New Parameter.CScanDisplay
        ''' <summary>Fax Display</summary>
        Dim myFaxDisplay As New Parameter.CFaxDisplay
        ''' <summary>Job Display</summary>
        Dim myJobDisplay As String = ""
        ''' <summary>Copy Display</summary>
        Dim myCopyDisplay As String = ""
        ''' <summary>Language</summary>
        Dim myLanguage As String = ""
        ''' <summary>Language Display</summary>
        Dim myLanguageDisplay As String = COMMON_OFF
        ''' <summary>Unit</summary>
        Dim myUnit As String = ""
        ''' <summary>Display Jam Code</summary>
        Dim myDisplayJamCode As String = COMMON_OFF
        ''' <summary>Application Key Entry</summary>
        Dim myApplicationKey As New Parameter.CApplicationKey
        ''' <summary>SoftKeySetting</summary>
        Dim mySoftKeySetting As New Parameter.CSoftKeySetting
        ''' <summary>Openapi Application Entry List</summary>
        Dim myOpenapiApplicationEntryList As New Parameter.COpenapiApplicationEntryList
        ''' <summary> Openapi Application Setting</summary>
        Dim myOpenapiAppSetting As New COpenapiAppSetting
        ''' <summary>group affiliation application list</summary>
        Dim myGroupAffiliationAppList As New CGroupAffiliationAppList
        ''' <summary> Panel Top Menu List</summary>
        Dim myPanelTopMenuList As New CPanelTopMenuList

        ''' <summary>System auto reset default setting</summary>
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Set(ByVal Value As Parameter.CSystemAutoReset)
                ' The setters assign the given value with no check or copy. Assigning Nothing to
                ' any object-typed property makes a later Copy or Equals throw
                ' NullReferenceException when it calls a member on it.
                mySystemAutoReset = Value
            End Set
            Get
                Return mySystemAutoReset
            End Get
        End Property

        ''' <summary>Reset default setting</summary>
        Public Property AutoReset() As Parameter.CAutoReset
            Set(ByVal Value As Parameter.CAutoReset)
                myAutoReset = Value
            End Set
            Get
                Return myAutoReset
            End Get
        End Property

        ''' <summary>ADF Reset</summary>
        Public Property AdfReset() As String
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
            Get
                Return myAdfReset
            End Get
        End Property

        ''' <summary>Next Job Reset</summary>
        Public Property NextJobReset() As Parameter.CNextJobReset
            Set(ByVal Value As Parameter.CNextJobReset)
                myNextJobReset = Value
            End Set
            Get
                Return myNextJobReset
            End Get
        End Property

        ''' <summary>Auto Clear By User</summary>
        Public Property AutoClearByUser() As String
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
            Get
                Return myAutoClearByUser
            End Get
        End Property

        ''' <summary>
        ''' This is a string setting with no summary of its own; it starts as COMMON_OFF ("Off").
        ''' Copy and Equals carry it like the other string fields.
        ''' </summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Set(ByVal Value As String)
                myNormalAndEnlargeInitialSetting = Value
            End Set
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
        End Property

        ''' <summary>Initial Mode</summary>
        Public Property InitialMode() As Parameter.CInitialMode
            Set(ByVal Value As Parameter.CInitialMode)
                myInitialMode = Value
            End Set
            Get
                Return myInitialMode
            End Get
        End Property

        ''' <summary>Scan Display</summary>
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Set(ByVal Value As Parameter.CScanDisplay)
                myScanDisplay = Value
            End Set
            Get
                Return myScanDisplay
            End Get
        End Property

        ''' <summary>Fax Display</summary>
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Set(ByVal Value As Parameter.CFaxDisplay)
                myFaxDisplay = Value
            End Set
            Get
                Return myFaxDisplay
            End Get
        End Property

        ''' <summary>Job Display</summary>
        Public Property JobDisplay() As String
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
            Get
                Return myJobDisplay
            End Get
        End Property

        ''' <summary>Copy Display</summary>
        Public Property CopyDisplay() As String
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
            Get
                Return myCopyDisplay
            End Get
        End Property

        ''' <summary>Language</summary>
        Public Property Language() As String
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
            Get
                Return myLanguage
            End Get
        End Property

        ''' <summary>Language Display</summary>
        Public Property LanguageDisplay() As String
            Set(ByVal Value As String)
                myLanguageDisplay = Value
            End Set
            Get
                Return myLanguageDisplay
            End Get
        End Property

        ''' <summary>Unit</summary>
        Public Property Unit() As String
            Set(ByVal Value As String)
                ' Unit is not checked against the Unit_ constants below. It starts as "", which
                ' matches none of them until a caller assigns one.
                myUnit = Value
            End Set
            Get
                Return myUnit
            End Get
        End Property

        ''' <summary>Display Jam Code</summary>
        Public Property DisplayJamCode() As String
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
            Get
                Return myDisplayJamCode
            End Get
        End Property

        ''' <summary>Enlarged Display</summary>
        Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
            Set(ByVal Value As Parameter.CEnlargedDisplay)
                myEnlargedDisplay = Value
            End Set
            Get
                Return myEnlargedDisplay
            End Get
        End Property

        ''' <summary>
        ''' Like the other nested settings, this is copied through its own Copy method and compared
        ''' through its own Equals.
        ''' </summary>
        Public Property ApplicationKey() As Parameter.CApplicationKey
            Set(ByVal Value As Parameter.CApplicationKey)
                myApplicationKey = Value
            End Set
            Get
                Return myApplicationKey
            End Get
        End Property
        ''' <summary>SoftKeySetting</summary>
        Public Property SoftKeySetting() As Parameter.CSoftKeySetting
            Set(ByVal Value As Parameter.CSoftKeySetting)
                mySoftKeySetting = Value
            End Set
            Get
                Return mySoftKeySetting
            End Get
        End Property

        ''' <summary>Openapi Application Entry List</summary>
        Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
            Set(ByVal Value As Parameter.COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = Value
            End Set
            Get
                Return myOpenapiApplicationEntryList
            End Get
        End Property
        ''' <summary> Openapi AppSetting</summary>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Set(ByVal Value As COpenapiAppSetting)
                myOpenapiAppSetting = Value
            End Set
            Get
                Return myOpenapiAppSetting
            End Get
        End Property
        ''' <summary>group affiliation application list</summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Set(ByVal Value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = Value
            End Set
            Get
                Return myGroupAffiliationAppList
            End Get
        End Property
        ''' <summary>Panel Top Menu List</summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Set(ByVal Value As CPanelTopMenuList)
                myPanelTopMenuList = Value
            End Set
            Get
                Return myPanelTopMenuList
            End Get
        End Property

        ''' <summary>
        ''' Unit定数定義
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' 共通の定数定義
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' The constructor does nothing itself; every default comes from the field initializers
        ''' above.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy returns an independent CPanel by building a default instance and then overwriting
        ''' all 22 properties. Strings are assigned directly because .NET strings are immutable.
        ''' Nested objects go through their own Copy, so how deep the copy goes for them depends on
        ''' those methods. The defaults created by New CPanel are discarded as each property is
        ''' replaced.
        ''' </summary>
        Public Function Copy() As CPanel
            Dim objCopy As CPanel = New CPanel
            With objCopy
                ' If any object-typed property of Me is Nothing, its .Copy() call throws here, and
                ' no partial copy is returned.
                .SystemAutoReset = Me.SystemAutoReset.Copy()
                .AutoReset = Me.AutoReset.Copy()
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy()
                .AutoClearByUser = Me.AutoClearByUser
                .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
                .EnlargedDisplay = Me.EnlargedDisplay.Copy()
                .InitialMode = Me.InitialMode.Copy()
                .ScanDisplay = Me.ScanDisplay.Copy()
                .FaxDisplay = Me.FaxDisplay.Copy()
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                .LanguageDisplay = Me.LanguageDisplay
                .Unit = Me.Unit
                .DisplayJamCode = Me.DisplayJamCode
                .ApplicationKey = Me.ApplicationKey.Copy()
                .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy()
                .OpenapiAppSetting = Me.OpenapiAppSetting.Copy()
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
                .SoftKeySetting = Me.SoftKeySetting.Copy()
                .PanelTopMenuList = Me.PanelTopMenuList.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' The parameter is typed CPanel, so this is an overload beside Object.Equals, not an
        ''' override. Only calls whose argument is statically typed CPanel bind here; a call through
        ''' an Object reference uses the inherited Object.Equals. The method returns False at the
        ''' first differing field and True only when all 22 checks pass. Passing Nothing throws on
        ''' the first member access inside the With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then
                    Return False
                End If
                If Not Me.AutoReset.Equals(.AutoReset) Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive. For example, "On" and "on" differ,
                ' and so do "" and Nothing. If Me.AdfReset is Nothing, the call itself throws.
                If Not Me.AdfReset.Equals(.AdfReset) Then
                    Return False
                End If
                If Not Me.NextJobReset.Equals(.NextJobReset) Then
                    Return False
                End If
                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then
                    Return False
                End If
                ' Two freshly constructed panels both hold "Off" here and in LanguageDisplay and
                ' DisplayJamCode. Whether the whole comparison then succeeds depends on the nested
                ' objects' Equals methods.
                If Not Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then
                    Return False
                End If
                If Not Me.EnlargedDisplay.Equals(.EnlargedDisplay) Then
                    Return False
                End If
                If Not Me.InitialMode.Equals(.InitialMode) Then
                    Return False
                End If
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then
                    Return False
                End If
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then
                    Return False
                End If
                If Not Me.JobDisplay.Equals(.JobDisplay) Then
                    Return False
                End If
                If Not Me.CopyDisplay.Equals(.CopyDisplay) Then
                    Return False
                End If
                If Not Me.Language.Equals(.Language) Then
                    Return False
                End If
                If Not Me.LanguageDisplay.Equals(.LanguageDisplay) Then
                    Return False
                End If
                If Not Me.Unit.Equals(.Unit) Then
                    Return False
                End If
                If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then
                    Return False
                End If
                If Not Me.ApplicationKey.Equals(.ApplicationKey) Then
                    Return False
                End If
                If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then
                    Return False
                End If
                If Not Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) Then
                    Return False
                End If
                If Not Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then
                    Return False
                End If
                ' The checks run in a different order from Copy, with PanelTopMenuList before
                ' SoftKeySetting. The order only affects which mismatch stops the loop first, not
                ' the final result.
                If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then
                    Return False
                End If
                If Not Me.SoftKeySetting.Equals(.SoftKeySetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' CPaperFeedTray is a container for one tray-setting collection. It follows the same
    ''' store/Copy/Equals pattern as CPanel.
    ''' </summary>
    Public Class CPaperFeedTray

        'Tray Setting
        Dim myTraySettingList As New Parameter.CTraySettingCollection

        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Set(ByVal Value As Parameter.CTraySettingCollection)
                ' The setter stores the collection as given; assigning Nothing makes Copy and
                ' Equals throw.
                myTraySettingList = Value
            End Set
            Get
                Return myTraySettingList
            End Get
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy delegates entirely to the collection's own Copy, so the new instance's collection
        ''' is whatever that method produces.
        ''' </summary>
        Public Function Copy() As CPaperFeedTray
            Dim objCopy As CPaperFeedTray = New CPaperFeedTray
            With objCopy
                .TraySettingList = Me.TraySettingList.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Like CPanel.Equals, this is an overload taking CPaperFeedTray. It reduces to the
        ''' collection's Equals, and a Nothing argument throws at the With member access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                If Not Me.TraySettingList.Equals(.TraySettingList) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
