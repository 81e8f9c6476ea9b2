' Holds the admin Panel settings: a mix of plain strings and nested setting objects from the
' Parameter namespace. Each field starts with a default, either an empty string, "Off" or a new
' instance, so no property begins as Nothing. Properties pass strings and nested objects through
' unchanged, the nested ones by reference. Copy builds a new CPanel and fills it setting by
' setting, delegating nested objects to their own Copy. Equals walks the same 22 settings and
' stops at the first difference, so the two methods need to stay in step when a setting is added.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
#Region "CPanel"
    ''' <summary>
    ''' Admin Setting > Panel情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPanel
        'System Auto Reset
        ''' <summary>System Auto Reset</summary>
        Private mySystemAutoReset As CSystemAutoReset = New CSystemAutoReset
        'Auto Reset(Timer)
        ''' <summary>Auto Reset(Timer)</summary>
        Private myAutoReset As CAutoReset = New CAutoReset
        'ADF Control
        ''' <summary>ADF Control</summary>
        Private myAdfReset As String = String.Empty
        'Next Job Reset
        ''' <summary>Next Job Reset</summary>
        Private myNextJobReset As CNextJobReset = New CNextJobReset
        'Auto Clear by User
        ''' <summary>Auto Clear by User</summary>
        Private myAutoClearByUser As String = String.Empty
        'Normal and Enlarge Initial Setting
        ''' <summary>Normal and Enlarge Initial Setting</summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        'Enlarged Display
        ''' <summary>Enlarged Display</summary>
        Private myEnlargedDisplay As CEnlargedDisplay = New CEnlargedDisplay
        'Initial Mode
        ''' <summary>Initial Mode</summary>
        Private myInitialMode As CInitialMode = New CInitialMode
        'Scan Display
        ''' <summary>Scan Display</summary>
        Private myScanDisplay As CScanDisplay = New CScanDisplay
        'Fax Display
        ''' <summary>Fax Display</summary>
        Private myFaxDisplay As CFaxDisplay = New CFaxDisplay
        'Job Display
        ''' <summary>Job Display</summary>
        Private myJobDisplay As String = String.Empty
        'Copy Display
        ''' <summary>Copy Display</summary>
        Private myCopyDisplay As String = String.Empty
        'Language
        ''' <summary>Language</summary>
        Private myLanguage As String = String.Empty
        'Language Display
        ''' <summary>Language Display</summary>
        Private myLanguageDisplay As String = COMMON_OFF
        'Unit 
        ''' <summary>Unit</summary>
        Private myUnit As String = String.Empty
        ''' <summary>[ジャムコード表示]設定値</summary>
        Private myDisplayJamCode As String = COMMON_OFF

        ''' <summary>Application Key</summary>
        Private myApplicationKey As CApplicationKey = New CApplicationKey

        ''' <summary>SoftKeySetting </summary>
        Private mySoftKeySetting As CSoftKeySetting = New CSoftKeySetting

        ''' <summary>OpenAPIアプリケーション登録リスト</summary>
        Private myOpenapiApplicationEntryList As COpenapiApplicationEntryList = New COpenapiApplicationEntryList()

        ''' <summary>OpenAPIアプリケーション起動設定情報</summary>
        Private myOpenapiAppSetting As COpenapiAppSetting = New COpenapiAppSetting()

        ''' <summary>グループ所属アプリ起動設定リスト</summary>
        Private myGroupAffiliationAppList As CGroupAffiliationAppList = New CGroupAffiliationAppList()

        ''' <summary>Panel Top Menu</summary>
        Private myPanelTopMenuList As CPanelTopMenuList = New CPanelTopMenuList()

        ' Unit 
        Public Const Unit_Metric As String = "Metric"
        ''' <summary>
        ''' Unit_Metric, Unit_Inch and Unit_InchFraction are candidate values for Unit. The class
        ''' stores Unit as a plain string and never checks it against them, so Equals compares
        ''' whatever text is held.
        ''' </summary>
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' COMMON_OFF is the starting value of NormalAndEnlargeInitialSetting, LanguageDisplay and
        ''' DisplayJamCode. VB lets the field initializers above use these constants even though
        ''' they are declared later.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "Property"

        ''' <summary>System Auto Reset</summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                ' Nested objects are handed out and stored by reference, so changes made through
                ' the returned object affect this CPanel; only Copy calls each nested object's own
                ' Copy.
                Return Me.mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                ' Assigning Nothing is accepted here, but Copy and Equals then throw
                ' NullReferenceException when they reach this setting.
                Me.mySystemAutoReset = value
            End Set
        End Property
        'Auto Reset(Timer)
        ''' <summary>Auto Reset(Timer)</summary>
        Public Property AutoReset() As CAutoReset
            Get
                Return Me.myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                Me.myAutoReset = value
            End Set
        End Property
        'ADF Control
        ''' <summary>ADF Control</summary>
        Public Property AdfReset() As String
            Get
                ' Strings default to String.Empty. Equals calls .Equals on this side's value, so a
                ' string set to Nothing throws there, while Nothing on the other side just counts
                ' as different.
                Return Me.myAdfReset
            End Get
            Set(ByVal value As String)
                Me.myAdfReset = value
            End Set
        End Property
        'Next Job Reset
        ''' <summary>Next Job Reset</summary>
        Public Property NextJobReset() As CNextJobReset
            Get
                Return Me.myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                Me.myNextJobReset = value
            End Set
        End Property
        'Auto Clear by User
        ''' <summary>Auto Clear by User</summary>
        Public Property AutoClearByUser() As String
            Get
                Return Me.myAutoClearByUser
            End Get
            Set(ByVal value As String)
                Me.myAutoClearByUser = value
            End Set
        End Property
        'Normal and Enlarge Initial Setting
        ''' <summary>Normal and Enlarge Initial Setting</summary>
        Public Property NormalAndEnlargeInitialSetting As String
            Get
                ' Starts as "Off" rather than empty, so two new panels compare equal on this
                ' setting.
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(value As String)
                Me.myNormalAndEnlargeInitialSetting = value
            End Set
        End Property
        'Initial Mode
        ''' <summary>Initial Mode</summary>
        Public Property InitialMode() As CInitialMode
            Get
                Return Me.myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                Me.myInitialMode = value
            End Set
        End Property
        'Scan Display
        ''' <summary>Scan Display</summary>
        Public Property ScanDisplay() As CScanDisplay
            Get
                Return Me.myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                Me.myScanDisplay = value
            End Set
        End Property
        'Fax Display
        ''' <summary>Fax Display</summary>
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return Me.myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                Me.myFaxDisplay = value
            End Set
        End Property
        'Job Display
        ''' <summary>Job Display</summary>
        Public Property JobDisplay() As String
            Get
                Return Me.myJobDisplay
            End Get
            Set(ByVal value As String)
                Me.myJobDisplay = value
            End Set
        End Property
        'Copy Display
        ''' <summary>Copy Display</summary>
        Public Property CopyDisplay() As String
            Get
                Return Me.myCopyDisplay
            End Get
            Set(ByVal value As String)
                Me.myCopyDisplay = value
            End Set
        End Property
        'Language
        ''' <summary>Language</summary>
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property
        'Language Display
        ''' <summary>Language Display</summary>
        Public Property LanguageDisplay As String
            Get
                ' Starts as "Off", like NormalAndEnlargeInitialSetting.
                Return myLanguageDisplay
            End Get
            Set(value As String)
                Me.myLanguageDisplay = value
            End Set
        End Property
        'Unit 
        ''' <summary>Unit </summary>
        Public Property Unit() As String
            Get
                Return Me.myUnit
            End Get
            Set(ByVal value As String)
                Me.myUnit = value
            End Set
        End Property
        ''' <summary>[ジャムコード表示]設定値</summary>
        Public Property DisplayJamCode() As String
            Get
                ' Starts as "Off"; compared as a raw string in Equals.
                Return Me.myDisplayJamCode
            End Get
            Set(ByVal value As String)
                Me.myDisplayJamCode = value
            End Set
        End Property
        'Enlarged Display
        ''' <summary>Enlarged Display</summary>
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return Me.myEnlargedDisplay
            End Get
            Set(ByVal value As CEnlargedDisplay)
                Me.myEnlargedDisplay = value
            End Set
        End Property
        'Application Key
        ''' <summary>Application Key</summary>
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return Me.myApplicationKey
            End Get
            Set(ByVal value As CApplicationKey)
                Me.myApplicationKey = value
            End Set
        End Property

        ''' <summary>
        ''' Handled like the other nested objects; Copy and Equals both include it.
        ''' </summary>
        Public Property SoftKeySetting() As CSoftKeySetting
            Get
                Return Me.mySoftKeySetting
            End Get
            Set(ByVal value As CSoftKeySetting)
                Me.mySoftKeySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Another nested list whose Copy and Equals decide how deeply it is duplicated and
        ''' compared.
        ''' </summary>
        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return Me.myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As COpenapiApplicationEntryList)
                Me.myOpenapiApplicationEntryList = value
            End Set
        End Property

        ''' <summary>OpenAPIアプリケーション起動設定情報</summary>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return Me.myOpenapiAppSetting
            End Get
            Set(ByVal value As COpenapiAppSetting)
                Me.myOpenapiAppSetting = value
            End Set
        End Property

        ''' <summary>グループ所属アプリ起動設定リスト</summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return Me.myGroupAffiliationAppList
            End Get
            Set(ByVal value As CGroupAffiliationAppList)
                Me.myGroupAffiliationAppList = value
            End Set
        End Property

        ''' <summary>Panel Top Menu</summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return Me.myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                Me.myPanelTopMenuList = value
            End Set
        End Property

#End Region

        'Constructor - Initialization of Properties
        Public Sub New()
            '以降はデフォルト値指定
        End Sub

        ''' <summary>
        ''' コピー生成処理
        ''' </summary>
        ''' <returns>生成後のコピー情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPanel
            ' All of the new instance's default values are overwritten below, so none of them
            ' survive in the copy.
            Dim dest As CPanel = New CPanel
            With dest
                ' Each nested object is replaced by the result of its own Copy instead of being
                ' shared with this CPanel; how deep that copy goes is up to the nested class.
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                ' Strings are assigned directly. .NET strings are immutable, so sharing them
                ' cannot let one CPanel change the other.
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
                .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy()
                .OpenapiAppSetting = Me.OpenapiAppSetting.Copy()
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
                ' SoftKeySetting is copied before PanelTopMenuList while Equals checks them in the
                ' opposite order. Each assignment is independent, so the order does not matter.
                .SoftKeySetting = Me.SoftKeySetting.Copy
                .PanelTopMenuList = Me.PanelTopMenuList.Copy
            End With
            ' The result has its own copy of every nested setting and the same string values as
            ' this CPanel.
            Return dest
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:一致 / False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            ' objInfo must not be Nothing, because the first check reads dest.SystemAutoReset and
            ' would throw NullReferenceException.
            Dim dest As CPanel = objInfo

            ' Nested objects are compared through their own Equals, which decides what counts as
            ' the same value for that setting.
            If Me.SystemAutoReset.Equals(dest.SystemAutoReset) = False Then
                Return False
            End If
            If Me.AutoReset.Equals(dest.AutoReset) = False Then
                Return False
            End If
            ' String settings use an ordinal, case-sensitive comparison, so "off" and "Off"
            ' differ, and so do "" and "Off".
            If Me.AdfReset.Equals(dest.AdfReset) = False Then
                Return False
            End If
            If Me.NextJobReset.Equals(dest.NextJobReset) = False Then
                Return False
            End If
            If Me.AutoClearByUser.Equals(dest.AutoClearByUser) = False Then
                Return False
            End If
            If Me.NormalAndEnlargeInitialSetting.Equals(dest.NormalAndEnlargeInitialSetting) = False Then
                Return False
            End If
            If Me.EnlargedDisplay.Equals(dest.EnlargedDisplay) = False Then
                Return False
            End If
            If Me.InitialMode.Equals(dest.InitialMode) = False Then
                Return False
            End If
            If Me.ScanDisplay.Equals(dest.ScanDisplay) = False Then
                Return False
            End If
            If Me.FaxDisplay.Equals(dest.FaxDisplay) = False Then
                Return False
            End If
            If Me.JobDisplay.Equals(dest.JobDisplay) = False Then
                Return False
            End If
            If Me.CopyDisplay.Equals(dest.CopyDisplay) = False Then
                Return False
            End If
            If Me.Language.Equals(dest.Language) = False Then
                Return False
            End If
            If Me.LanguageDisplay.Equals(dest.LanguageDisplay) = False Then
                Return False
            End If
            If Me.Unit.Equals(dest.Unit) = False Then
                Return False
            End If
            If Me.DisplayJamCode.Equals(dest.DisplayJamCode) = False Then
                Return False
            End If
            If Me.ApplicationKey.Equals(dest.ApplicationKey) = False Then
                Return False
            End If
            If Me.OpenapiApplicationEntryList.Equals(dest.OpenapiApplicationEntryList) = False Then
                Return False
            End If
            If Me.OpenapiAppSetting.Equals(dest.OpenapiAppSetting) = False Then
                Return False
            End If
            If Me.GroupAffiliationAppList.Equals(dest.GroupAffiliationAppList) = False Then
                Return False
            End If
            If Me.PanelTopMenuList.Equals(dest.PanelTopMenuList) = False Then
                Return False
            End If
            ' SoftKeySetting is checked last. The order only decides which check ends the walk
            ' first, not the result.
            If Me.SoftKeySetting.Equals(dest.SoftKeySetting) = False Then
                Return False
            End If
            ' Reached only when all 22 settings matched.
            Return True
        End Function

    End Class
#End Region
End Namespace
