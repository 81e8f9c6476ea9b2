' Groups the persistent operation-panel settings: reset and auto-clear settings, initial mode,
' job, scan, fax and copy display, language, unit, jam-code display, application keys, OpenAPI
' application lists, group application permissions and the top-menu list. Nested settings live in
' parameter objects created along with the instance, and simple settings live in strings that
' start as "" or COMMON_OFF, so no member starts as Nothing. Copy builds a new panel member by
' member, calling each parameter object's own Copy and passing strings across. Equals walks the
' same members, handing off to each object's Equals and comparing strings ordinally. A member
' added to the class needs a line in both methods, or it is left out of copies and comparisons.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Holds no logic beyond storage, Copy and Equals. The setters keep the given objects by reference,
''' so an object passed in stays shared with the caller.
''' </summary>
Public Class CPanel

#Region "Field"
    ''' <summary>終了/スリープ 設定13Functionボタンキー登録</summary>
    Private mySystemAutoReset As New CSystemAutoReset
    ''' <summary>自動リセット設定/原稿済みの場合19Auto Resetボタンキー登録</summary>
    Private myAutoReset As New CAutoReset
    ''' <summary>初期化リセット対象設定</summary>
    Private myAdfReset As String = ""
    ''' <summary>Next Jobリセット設定</summary>
    ''' <remarks>同時処理機能対応</remarks>
    Private myNextJobReset As New CNextJobReset
    ''' <summary>19Auto Clear設定</summary>
    Private myAutoClearByUser As String = ""
    ''' <summary>WS1-NORMAL&ENLARGED共通設定ファンクションキー(2段目)設定16Initial Setting with Normal & Enlargedボタンキー登録</summary>
    Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
    ''' <summary>16Enlarged Display設定</summary>
    Private myEnlargedDisplay As New CEnlargedDisplay
    ''' <summary>004Initial Mode設定はInitial Modeの設定を適用する0:設定しないNot specified1:コピーCopy2:スキャン（ファイル送信）Scan3:スキャンファクスFax4:スキャン（メール送信）E-mail（Scan）、コピー・スキャン共通Initial Mode2,3(1,4は非対応)</summary>
    Private myInitialMode As New CInitialMode
    ''' <summary>FunctionキースキャンファクスネットワークファクスE-mail（Scan）ジョブロックコピースキャン（ファイル送信）スキャン（ファイル送信）表示設定19Job Display設定</summary>
    Private myScanDisplay As New CScanDisplay
    ''' <summary>FunctionキーコピーファクスジョブロックE-mail（Fax）ネットワークファクスジョブロックスキャン（ファイル送信）表示設定</summary>
    Private myFaxDisplay As New CFaxDisplay
    ''' <summary>FunctionキーコピージョブロックスキャンファクスE-mail（Scan）ネットワークファクススキャン（ファイル送信）ボックスコピープログラム表示設定</summary>
    Private myJobDisplay As String = ""
    ''' <summary>copy表示[19Copy Display]</summary>
    Private myCopyDisplay As String = ""
    ''' <summary>表示言語[LanguageSelection]</summary>
    Private myLanguage As String = ""
    ''' <summary>    [表示言語]</summary>
    Private myLanguageDisplay As String = COMMON_OFF
    ''' <summary>    [単位]</summary>
    Private myUnit As String = ""
    ''' <summary>    [紙詰まりコードの表示]</summary>
    Private myDisplayJamCode As String = COMMON_OFF

    ''' <summary>Key Admin</summary>
    Private myApplicationKey As New CApplicationKey
    ''' <summary>[ソフトキー設定]    Soft Key Setting</summary>
    Private mySoftKeySetting As New CSoftKeySetting

    ''' <summary>OpenAPI アプリケーション エントリーリスト</summary>
    Private myOpenapiApplicationEntryList As _
        New COpenapiApplicationEntryList()

    ''' <summary>OpenApi SSL以外で有効にするアプリケーション</summary>
    Private myOpenapiAppSetting As New COpenapiAppSetting

    ''' <summary>グループ管理">グループごとに利用を許可するアプリケーションの設定</summary>
    Private myGroupAffiliationAppList As New CGroupAffiliationAppList

    ''' <summary>パネル上部メニューの表示設定</summary>
    Private myPanelTopMenuList As New CPanelTopMenuList

#End Region

#Region "Constant"

    ''' <summary>自動リセット設定の単位[Unit]:Metric</summary>
    Public Const Unit_Metric As String = "Metric"

    ''' <summary>自動リセット設定の単位[Unit]:Inch</summary>
    Public Const Unit_Inch As String = "Inch"

    ''' <summary>自動リセット設定の単位[Unit]:InchFraction</summary>
    Public Const Unit_InchFraction As String = "InchFraction"

    ''' <summary>
    ''' Text "On" for the string switches of this class; no setter checks that it receives only
    ''' COMMON_ON or COMMON_OFF.
    ''' </summary>
    Public Const COMMON_ON As String = "On"

    ''' <summary>
    ''' Default of NormalAndEnlargeInitialSetting, LanguageDisplay and DisplayJamCode, so those
    ''' three start as "Off" while the other string members start empty.
    ''' </summary>
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Property"

    ''' <summary>終了/スリープ 設定13Functionボタンキー登録</summary>
    Public Property SystemAutoReset() As CSystemAutoReset
        Set(ByVal value As CSystemAutoReset)
            mySystemAutoReset = value
        End Set
        Get
            Return mySystemAutoReset
        End Get
    End Property


    ''' <summary>自動リセット設定/原稿済みの場合19Auto Resetボタンキー登録</summary>
    Public Property AutoReset() As CAutoReset
        Set(ByVal value As CAutoReset)
            myAutoReset = value
        End Set
        Get
            Return myAutoReset
        End Get
    End Property

    ''' <summary>初期化リセット対象設定</summary>
    Public Property AdfReset() As String
        Set(ByVal value As String)
            ' Stored as given; Equals compares it with the instance String.Equals, which is
            ' ordinal and case-sensitive.
            myAdfReset = value
        End Set
        Get
            Return myAdfReset
        End Get
    End Property

    ''' <summary>Next Jobリセット設定</summary>
    Public Property NextJobReset() As CNextJobReset
        Set(ByVal value As CNextJobReset)
            myNextJobReset = value
        End Set
        Get
            ' VB names are case-insensitive, so mynextJobReset refers to the same field as
            ' myNextJobReset.
            Return mynextJobReset
        End Get
    End Property

    ''' <summary>19Auto Clear設定</summary>
    Public Property AutoClearByUser() As String
        Set(ByVal value As String)
            myAutoClearByUser = value
        End Set
        Get
            Return myAutoClearByUser
        End Get
    End Property

    ''' <summary>WS1-NORMAL&ENLARGED共通設定ファンクションキー(2段目)設定16Initial Setting with Normal & Enlargedボタンキー登録</summary>
    Public Property NormalAndEnlargeInitialSetting() As String
        Set(ByVal value As String)
            myNormalAndEnlargeInitialSetting = value
        End Set
        Get
            Return myNormalAndEnlargeInitialSetting
        End Get
    End Property

    ''' <summary>004Initial Mode設定はInitial Modeの設定を適用する0:設定しないNot specified1:コピーCopy2:スキャン（ファイル送信）Scan3:スキャンファクスFax4:スキャン（メール送信）E-mail（Scan）、コピー・スキャン共通</summary>
    Public Property InitialMode() As CInitialMode
        Set(ByVal value As CInitialMode)
            myInitialMode = value
        End Set
        Get
            Return myInitialMode
        End Get
    End Property

    ''' <summary>FunctionキースキャンファクスネットワークファクスE-mail（Scan）ジョブロックコピースキャン（ファイル送信）スキャン（ファイル送信）表示設定19Job Display設定</summary>
    Public Property ScanDisplay() As CScanDisplay
        Set(ByVal value As CScanDisplay)
            myScanDisplay = value
        End Set
        Get
            Return myScanDisplay
        End Get
    End Property

    ''' <summary>FunctionキーコピーファクスジョブロックE-mail（Fax）ネットワークファクスジョブロックスキャン（ファイル送信）表示設定</summary>
    Public Property FaxDisplay() As CFaxDisplay
        Set(ByVal value As CFaxDisplay)
            myFaxDisplay = value
        End Set
        Get
            Return myFaxDisplay
        End Get
    End Property

    ''' <summary>FunctionキーコピージョブロックスキャンファクスE-mail（Scan）ネットワークファクススキャン（ファイル送信）ボックスコピープログラム表示設定</summary>
    Public Property JobDisplay() As String
        Set(ByVal value As String)
            myJobDisplay = value
        End Set
        Get
            Return myJobDisplay
        End Get
    End Property

    ''' <summary>copy表示[19Copy Display]</summary>
    Public Property CopyDisplay() As String
        Set(ByVal value As String)
            myCopyDisplay = value
        End Set
        Get
            Return myCopyDisplay
        End Get
    End Property

    ''' <summary>表示言語[LanguageSelection]</summary>
    Public Property Language() As String
        Set(ByVal value As String)
            myLanguage = value
        End Set
        Get
            Return myLanguage
        End Get
    End Property

    ''' <summary>    [表示言語]</summary>
    Public Property LanguageDisplay() As String
        Set(ByVal value As String)
            myLanguageDisplay = value
        End Set
        Get
            Return myLanguageDisplay
        End Get
    End Property

    ''' <summary>    [単位]</summary>
    Public Property Unit() As String
        Set(ByVal value As String)
            ' Unit_Metric, Unit_Inch and Unit_InchFraction give the texts defined for this
            ' setting, but the setter stores any text without checking it.
            myUnit = value
        End Set
        Get
            Return myUnit
        End Get
    End Property

    ''' <summary>    [紙詰まりコードの表示]</summary>
    Public Property DisplayJamCode() As String
        Set(ByVal value As String)
            myDisplayJamCode = value
        End Set
        Get
            Return myDisplayJamCode
        End Get
    End Property

    ''' <summary>WS1-NORMAL&ENLARGED共通設定ファンクションキー(2段目)設定16Enlarged DisplayボタンキーNormal\Enlarged画面を個別に設定する</summary>
    Public Property EnlargedDisplay() As CEnlargedDisplay
        Set(ByVal value As CEnlargedDisplay)
            myEnlargedDisplay = value
        End Set
        Get
            Return myEnlargedDisplay
        End Get
    End Property

    ''' <summary>Key Admin</summary>
    Public Property ApplicationKey() As CApplicationKey
        Set(ByVal value As CApplicationKey)
            myApplicationKey = value
        End Set
        Get
            Return myApplicationKey
        End Get
    End Property

    ''' <summary>[ソフトキー設定]    Soft Key Setting</summary>
    Public Property SoftKeySetting() As CSoftKeySetting
        Set(ByVal value As CSoftKeySetting)
            mySoftKeySetting = value
        End Set
        Get
            Return mySoftKeySetting
        End Get
    End Property

    ''' <summary>OpenAPI アプリケーション エントリーリスト</summary>
    Public Property OpenapiApplicationEntryList() _
        As COpenapiApplicationEntryList
        Set(ByVal value As COpenapiApplicationEntryList)
            myOpenapiApplicationEntryList = value
        End Set
        Get
            ' Case-insensitive naming again: myOpenApiApplicationEntryList is the field
            ' myOpenapiApplicationEntryList.
            Return myOpenApiApplicationEntryList
        End Get
    End Property

    ''' <summary>OpenApi SSL以外で有効にするアプリケーション</summary>
    Public Property OpenapiAppSetting As COpenapiAppSetting
        Set(ByVal value As COpenapiAppSetting)
            myOpenapiAppSetting = value
        End Set
        Get
            Return myOpenapiAppSetting
        End Get
    End Property

    ''' <summary>グループ管理">グループごとに利用を許可するアプリケーションの設定</summary>
    Public Property GroupAffiliationAppList As CGroupAffiliationAppList
        Set(ByVal value As CGroupAffiliationAppList)
            myGroupAffiliationAppList = value
        End Set
        Get
            Return myGroupAffiliationAppList
        End Get
    End Property

    ''' <summary>パネル上部メニューの表示設定</summary>
    Public Property PanelTopMenuList As CPanelTopMenuList
        Set(ByVal value As CPanelTopMenuList)
            myPanelTopMenuList = value
        End Set
        Get
            Return myPanelTopMenuList
        End Get
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' Reference-type members are cloned through their own Copy, while strings are assigned
    ''' directly, which is enough because .NET strings are immutable. The initializer runs after the
    ''' new instance's own field defaults, so those defaults are replaced.
    ''' </summary>
    Public Function Copy() As CPanel
        ' If any nested member has been set to Nothing, calling its Copy here raises
        ' NullReferenceException, and no partial copy is returned.
        Return New CPanel With _
            {.SystemAutoReset = SystemAutoReset.Copy, _
             .AutoReset = AutoReset.Copy, _
             .AdfReset = AdfReset, _
             .NextJobReset = NextJobReset.Copy, _
             .AutoClearByUser = AutoClearByUser, _
             .NormalAndEnlargeInitialSetting = NormalAndEnlargeInitialSetting, _
             .EnlargedDisplay = EnlargedDisplay.Copy, _
             .InitialMode = InitialMode.Copy, _
             .ScanDisplay = ScanDisplay.Copy, _
             .FaxDisplay = FaxDisplay.Copy, _
             .JobDisplay = JobDisplay, _
             .CopyDisplay = CopyDisplay, _
             .Language = Language, _
             .LanguageDisplay = LanguageDisplay, _
             .Unit = Unit, _
             .DisplayJamCode = DisplayJamCode, _
             .ApplicationKey = ApplicationKey.Copy, _
             .OpenapiApplicationEntryList = OpenapiApplicationEntryList.Copy, _
             .OpenapiAppSetting = OpenapiAppSetting.Copy, _
             .GroupAffiliationAppList = GroupAffiliationAppList.Copy, _
             .SoftKeySetting = SoftKeySetting.Copy, _
             .PanelTopMenuList = PanelTopMenuList.Copy _
             }
    End Function

    ''' <summary>
    ''' Because this is an Overloads with a typed parameter, it applies only when the argument's
    ''' static type is CPanel; calls made through Object still use reference equality. objInfo must
    ''' not be Nothing, or the With block raises NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
        With objInfo
            ' Checks stop at the first difference. The order of the checks does not change the
            ' result, only how many comparisons run.
            If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then Return False
            If Me.AutoReset.Equals(.AutoReset) = False Then Return False
            ' String members are compared with the instance String.Equals, which is ordinal and
            ' case-sensitive, so "off" and "Off" differ. A string member set to Nothing on this
            ' side raises NullReferenceException.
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
            If Me.Unit.Equals(.Unit) = False Then Return False
            If Me.DisplayJamCode.Equals(.DisplayJamCode) = False Then Return False
            ' Object members rely on each type's own Equals overload for CPanel-style content
            ' comparison.
            If Me.ApplicationKey.Equals(.ApplicationKey) = False Then Return False
            If Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) = False Then Return False
            If Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) = False Then Return False
            If Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) = False Then Return False
            If Me.PanelTopMenuList.Equals(.PanelTopMenuList) = False Then Return False
            ' SoftKeySetting is checked last here but set earlier in Copy; the order of assignment
            ' in Copy has no effect on the result.
            If Me.SoftKeySetting.Equals(.SoftKeySetting) = False Then Return False
        End With
        ' Reached only when all 22 members match, the same 22 members that Copy carries over.
        Return True
    End Function
#End Region

End Class
End Namespace
