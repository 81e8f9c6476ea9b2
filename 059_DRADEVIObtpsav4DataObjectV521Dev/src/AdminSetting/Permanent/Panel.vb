' Holds the administrator's permanent panel settings and paper-feed tray settings as mutable data
' objects. Each class exposes get/set properties over private fields, plus a Copy that builds a
' new instance and a typed Equals overload that compares field by field. CPanel mixes plain
' strings with nested settings objects: Copy hands strings across directly and delegates each
' nested object to its own Copy, and Equals delegates to each nested object's Equals. Copy and
' Equals in each class cover the same fields in the same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CPanel

        ''' <summary>
        ''' Every nested settings field starts as a freshly constructed object, so its getter
        ''' returns a usable instance unless a caller assigns Nothing through the setter.
        ''' </summary>
        Private mySystemAutoReset As New CSystemAutoReset
        Private myAutoReset As New CAutoReset
        ''' <summary>
        ''' String settings start either empty or at COMMON_OFF, never Nothing. Equals calls .Equals
        ''' on this instance's value, so these fields must stay non-Nothing on the instance being
        ''' compared.
        ''' </summary>
        Private myAdfReset As String = ""
        Private myNextJobReset As New CNextJobReset
        Private myAutoClearByUser As String = ""
        ''' <summary>
        ''' A field initializer can use COMMON_OFF even though the constant is declared further
        ''' down, because a Const is resolved at compile time.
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
        ''' Unit starts empty rather than at one of the Unit_ constants, and its setter accepts any
        ''' string without checking it against them.
        ''' </summary>
        Private myUnit As String = ""
        Private myDisplayJamCode As String = COMMON_OFF

        Private myApplicationKey As New CApplicationKey
        Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList

        Private myOpenapiAppSetting As New COpenapiAppSetting
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList
        Private myPanelTopMenuList As New CPanelTopMenuList

        ''' <summary>
        ''' Unit_ values are the names offered for the Unit setting. Because comparison is
        ''' case-sensitive, "metric" would not equal Unit_Metric in Equals.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        ''' <summary>
        ''' On/off settings here are kept as the strings "On" and "Off" rather than Booleans. Only
        ''' COMMON_OFF is used as a default in this class.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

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
            Set(ByVal Value As String)
                myDisplayJamCode = Value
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
            Set(ByVal Value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = Value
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
        ''' Builds the copy by assigning through the public setters. The setters do no checking, so
        ''' a Nothing nested property on Me makes the matching .Copy call throw.
        ''' </summary>
        Public Function Copy() As CPanel
            Dim objNew As New CPanel
            ' Strings are immutable in .NET, so sharing the same string instance with the copy
            ' acts the same as duplicating it.
            With objNew
                ' Nested objects go through their own Copy rather than sharing a reference with
                ' the new instance.
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy
                .AutoClearByUser = Me.AutoClearByUser
                .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
                .EnlargedDisplay = Me.EnlargedDisplay.Copy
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
                ' The trailing parentheses make no difference; VB calls a parameterless function
                ' the same way with or without them.
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
                .PanelTopMenuList = Me.PanelTopMenuList.Copy
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Overloads, not Overrides: this only runs when the argument is statically typed CPanel. A
        ''' call through an Object-typed argument falls back to Object.Equals, which is reference
        ''' equality because the class overrides neither Equals nor GetHashCode. Both objInfo and
        ''' every property of Me must be non-Nothing, or a NullReferenceException is raised instead
        ''' of False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                ' Returns False at the first differing field and skips the rest. For example, if
                ' every field matches except Unit, with "Metric" here and "metric" in objInfo, the
                ' check on Unit fails and later fields are never compared.
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
                If Not Me.AutoReset.Equals(.AutoReset) Then Return False
                ' String.Equals(String) is ordinal and case-sensitive. It returns False when
                ' objInfo's value is Nothing, and throws only when Me's value is Nothing.
                If Not Me.AdfReset.Equals(.AdfReset) Then Return False
                If Not Me.NextJobReset.Equals(.NextJobReset) Then Return False
                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then Return False
                If Not Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then Return False
                If Not Me.EnlargedDisplay.Equals(.EnlargedDisplay) Then Return False
                If Not Me.InitialMode.Equals(.InitialMode) Then Return False
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
                If Not Me.JobDisplay.Equals(.JobDisplay) Then Return False
                If Not Me.CopyDisplay.Equals(.CopyDisplay) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.LanguageDisplay.Equals(.LanguageDisplay) Then Return False
                If Not Me.Unit.Equals(.Unit) Then Return False
                If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then Return False
                ' The list-type settings below depend on their own Equals to decide whether order
                ' and contents must match.
                If Not Me.ApplicationKey.Equals(.ApplicationKey) Then Return False
                If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then Return False
                If Not Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) Then Return False
                If Not Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then Return False
                If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then Return False

            End With

            ' Reached only after all 21 field checks pass, so two freshly constructed CPanel
            ' instances compare equal as long as the nested types' defaults do.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Wraps a single tray-setting collection from the Parameter namespace, and follows the same
    ''' Copy/Equals pattern as CPanel.
    ''' </summary>
    Public Class CPaperFeedTray
        ''' <summary>
        ''' Starts as an empty-constructed collection, so TraySettingList is usable without
        ''' assignment.
        ''' </summary>
        Private myTraySettingList As New Parameter.CTraySettingCollection

        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As Parameter.CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property

        Public Function Copy() As CPaperFeedTray
            Dim objNew As New CPaperFeedTray
            With objNew
                ' Delegates to the collection's Copy instead of sharing the reference. The result
                ' therefore depends entirely on what that Copy duplicates.
                .TraySettingList = Me.TraySettingList.Copy
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Typed overload like CPanel.Equals: objInfo and both TraySettingList values must be
        ''' non-Nothing, and Object-typed calls bypass it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With

            ' With one field, the result is simply whether the two tray collections compare equal.
            Return True
        End Function
    End Class

End Namespace
