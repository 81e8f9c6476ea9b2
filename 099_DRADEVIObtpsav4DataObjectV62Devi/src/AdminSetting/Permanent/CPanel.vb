' Keeps the operation-panel settings as a mix of plain strings and nested setting objects, each
' exposed through a get/set property that does no validation. Every nested object is created by
' its field initializer. Copy and Equals both assume none of them has since been set to Nothing.
' Copy builds a new CPanel, calling each nested object's own Copy and assigning each string
' directly. Equals walks the same members and stops at the first one that differs. Option Strict
' On rules out implicit text/Boolean conversion, so On/Off style values stay text throughout.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
''' <summary>
''' 操作パネル
''' </summary>
<Serializable()> Public Class CPanel

#Region " Declare - Private"
    ''' <summary>システムオートリセット</summary>
    Private mySystemAutoReset As New Parameter.CSystemAutoReset
    ''' <summary>オートクリア設定</summary>
    Private myAutoReset As New Parameter.CAutoReset
    ''' <summary>ADF リセット</summary>
    Private myAdfReset As String = ""
    ''' <summary>次ジョブリセット</summary>
    Private myNextJobReset As New Parameter.CNextJobReset()
    ''' <summary>利用者操作による自動リセット設定</summary>
    Private myAutoClearByUser As String = ""
    ''' <summary>標準・拡大設定</summary>
    Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
    ''' <summary>拡大表示時の設定</summary>
    Private myEnlargedDisplay As New Parameter.CEnlargedDisplay
    ''' <summary>初期モード</summary>
    Private myInitialMode As New Parameter.CInitialMode
    ''' <summary>スキャン時のGUI設定</summary>
    Private myScanDisplay As New Parameter.CScanDisplay
    ''' <summary>FAX時のGUI設定</summary>
    Private myFaxDisplay As New Parameter.CFaxDisplay
    ''' <summary>ジョブ履歴認証画面の表示条件</summary>
    Private myJobDisplay As String = ""
    ''' <summary>コピー画面のGUI設定</summary>
    Private myCopyDisplay As String = ""
    ''' <summary>基本設定：言語</summary>
    Private myLanguage As String = ""
    ''' <summary>一覧パネルの言語表示</summary>
    Private myLanguageDisplay As String = COMMON_OFF
    ''' <summary>寸法単位設定</summary>
    Private myUnit As String = ""
    ''' <summary>エラーコード表示</summary>
    Private myDisplayJamCode As String = COMMON_OFF
    ''' <summary>アプリケーションキー</summary>
    Private myApplicationKey As New Parameter.CApplicationKey
    ''' <summary>スペシャルモード</summary>
    Private mySoftKeySetting As New Parameter.CSoftKeySetting
    ''' <summary>OpenAPIアプリケーションリスト</summary>
    Private myOpenapiApplicationEntryList As New Parameter.COpenapiApplicationEntryList()
    ''' <summary>OpenAPI情報</summary>
    Private myOpenapiAppSetting As New COpenapiAppSetting

    ''' <summary>
    ''' This type comes from the current namespace rather than Parameter. It is still created with
    ''' the panel, copied through its own Copy and included in Equals.
    ''' </summary>
    Private myGroupAffiliationAppList As New CGroupAffiliationAppList

    ''' <summary>
    ''' Handled the same way as GroupAffiliationAppList: created here, copied through its own Copy
    ''' and compared in Equals.
    ''' </summary>
    Private myPanelTopMenuList As New CPanelTopMenuList
#End Region

#Region " Declare - Public "

    ''' <summary>
    ''' These three constants name unit values, but nothing here checks Unit against them, and the
    ''' field starts as "", which matches none of them.
    ''' </summary>
    Public Const Unit_Metric As String = "Metric"
    ''' <summary>単位系：米国表示</summary>
    Public Const Unit_Inch As String = "Inch"
    ''' <summary>単位系：日本国内仕様表示 分数モード</summary>
    Public Const Unit_InchFraction As String = "InchFraction"

    ''' <summary>COMMON_ON</summary>
    Public Const COMMON_ON As String = "On"
    ''' <summary>COMMON_OFF</summary>
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Property "

    ''' <summary>システムオートリセットを取得／設定します．</summary>
    ''' <value>システムオートリセット</value>
    ''' <returns>システムオートリセット</returns>
    Public Property SystemAutoReset() As Parameter.CSystemAutoReset
        Get
            Return Me.mySystemAutoReset
        End Get
        Set(ByVal Value As Parameter.CSystemAutoReset)
            ' Nothing is accepted here, but Copy and Equals then raise NullReferenceException when
            ' they call this member. The same holds for every nested-object setter below.
            Me.mySystemAutoReset = Value
        End Set
    End Property

    ''' <summary>オートクリア設定を取得／設定します．</summary>
    ''' <value>オートクリア設定</value>
    ''' <returns>オートクリア設定</returns>
    Public Property AutoReset() As Parameter.CAutoReset
        Get
            Return Me.myAutoReset
        End Get
        Set(ByVal Value As Parameter.CAutoReset)
            Me.myAutoReset = Value
        End Set
    End Property

    ''' <summary>ADF リセットを取得／設定します．</summary>
    ''' <value>ADF リセット</value>
    ''' <returns>ADF リセット</returns>
    Public Property AdfReset() As String
        Get
            Return Me.myAdfReset
        End Get
        Set(ByVal Value As String)
            ' Plain text that starts as "" and is compared exactly in Equals.
            Me.myAdfReset = Value
        End Set
    End Property

    ''' <summary>次ジョブリセットを取得／設定します．</summary>
    ''' <value>次ジョブリセット</value>
    ''' <returns>次ジョブリセット</returns>
    Public Property NextJobReset() As Parameter.CNextJobReset
        Get
            Return Me.myNextJobReset
        End Get
        Set(ByVal Value As Parameter.CNextJobReset)
            Me.myNextJobReset = Value
        End Set
    End Property

    ''' <summary>利用者操作による自動リセット設定を取得／設定します．</summary>
    ''' <value>利用者操作による自動リセット設定</value>
    ''' <returns>利用者操作による自動リセット設定</returns>
    Public Property AutoClearByUser() As String
        Get
            Return Me.myAutoClearByUser
        End Get
        Set(ByVal Value As String)
            Me.myAutoClearByUser = Value
        End Set
    End Property

    ''' <summary>標準・拡大設定を取得／設定します．</summary>
    ''' <value>標準・拡大設定</value>
    ''' <returns>標準・拡大設定</returns>
    Public Property NormalAndEnlargeInitialSetting() As String
        Get
            Return Me.myNormalAndEnlargeInitialSetting
        End Get
        Set(ByVal Value As String)
            ' Starts as COMMON_OFF ("Off") rather than "". The setter does not limit the value to
            ' COMMON_ON or COMMON_OFF.
            Me.myNormalAndEnlargeInitialSetting = Value
        End Set
    End Property

    ''' <summary>初期モードを取得／設定します．</summary>
    ''' <value>初期モード</value>
    ''' <returns>初期モード</returns>
    Public Property InitialMode() As Parameter.CInitialMode
        Get
            Return Me.myInitialMode
        End Get
        Set(ByVal Value As Parameter.CInitialMode)
            Me.myInitialMode = Value
        End Set
    End Property

    ''' <summary>スキャン時のGUI設定を取得／設定します．</summary>
    ''' <value>スキャン時のGUI設定</value>
    ''' <returns>スキャン時のGUI設定</returns>
    Public Property ScanDisplay() As Parameter.CScanDisplay
        Get
            Return Me.myScanDisplay
        End Get
        Set(ByVal Value As Parameter.CScanDisplay)
            Me.myScanDisplay = Value
        End Set
    End Property

    ''' <summary>FAX時のGUI設定を取得／設定します．</summary>
    ''' <value>FAX時のGUI設定</value>
    ''' <returns>FAX時のGUI設定</returns>
    Public Property FaxDisplay() As Parameter.CFaxDisplay
        Get
            Return Me.myFaxDisplay
        End Get
        Set(ByVal Value As Parameter.CFaxDisplay)
            Me.myFaxDisplay = Value
        End Set
    End Property

    ''' <summary>ジョブ履歴認証画面の表示条件を取得／設定します．</summary>
    ''' <value>ジョブ履歴認証画面の表示条件</value>
    ''' <returns>ジョブ履歴認証画面の表示条件</returns>
    Public Property JobDisplay() As String
        Get
            Return Me.myJobDisplay
        End Get
        Set(ByVal Value As String)
            ' Free text that starts as ""; no value set is defined for it here.
            Me.myJobDisplay = Value
        End Set
    End Property

    ''' <summary>コピー画面のGUI設定を取得／設定します．</summary>
    ''' <value>コピー画面のGUI設定</value>
    ''' <returns>コピー画面のGUI設定</returns>
    Public Property CopyDisplay() As String
        Get
            Return Me.myCopyDisplay
        End Get
        Set(ByVal Value As String)
            Me.myCopyDisplay = Value
        End Set
    End Property

    ''' <summary>Language（基本設定：言語）を取得／設定します．</summary>
    ''' <value>Language（基本設定：言語）</value>
    ''' <returns>Language（基本設定：言語）</returns>
    Public Property Language() As String
        Get
            Return Me.myLanguage
        End Get
        Set(ByVal Value As String)
            ' Free text that starts as "". Equals compares it case-sensitively, so values that
            ' differ only in letter case count as different.
            Me.myLanguage = Value
        End Set
    End Property

    ''' <summary>一覧パネルの言語表示を取得／設定します．</summary>
    ''' <value>一覧パネルの言語表示</value>
    ''' <returns>一覧パネルの言語表示</returns>
    Public Property LanguageDisplay() As String
        Get
            Return Me.myLanguageDisplay
        End Get
        Set(ByVal Value As String)
            ' Starts as COMMON_OFF ("Off"). Like the other On/Off strings here, it takes any text.
            Me.myLanguageDisplay = Value
        End Set
    End Property

    ''' <summary>寸法単位設定を取得／設定します．</summary>
    ''' <value>寸法単位設定</value>
    ''' <returns>寸法単位設定</returns>
    Public Property Unit() As String
        Get
            Return Me.myUnit
        End Get
        Set(ByVal Value As String)
            ' Any text is stored, including values other than Unit_Metric, Unit_Inch and
            ' Unit_InchFraction.
            Me.myUnit = Value
        End Set
    End Property

    ''' <summary>エラーコード表示を取得／設定します．</summary>
    ''' <value>エラーコード表示</value>
    ''' <returns>エラーコード表示</returns>
    Public Property DisplayJamCode() As String
        Get
            Return Me.myDisplayJamCode
        End Get
        Set(ByVal Value As String)
            ' Starts as COMMON_OFF ("Off") and is compared as exact text.
            Me.myDisplayJamCode = Value
        End Set
    End Property

    ''' <summary>拡大表示時の設定を取得／設定します．</summary>
    ''' <value>拡大表示時の設定</value>
    ''' <returns>拡大表示時の設定</returns>
    Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
        Get
            Return Me.myEnlargedDisplay
        End Get
        Set(ByVal Value As Parameter.CEnlargedDisplay)
            Me.myEnlargedDisplay = Value
        End Set
    End Property

    ''' <summary>アプリケーションキーを取得／設定します．</summary>
    ''' <value>アプリケーションキー</value>
    ''' <returns>アプリケーションキー</returns>
    Public Property ApplicationKey() As Parameter.CApplicationKey
        Get
            Return Me.myApplicationKey
        End Get
        Set(ByVal Value As Parameter.CApplicationKey)
            Me.myApplicationKey = Value
        End Set
    End Property

    ''' <summary>ソフトキー設定（スペシャルモード）を取得／設定します．</summary>
    ''' <value>ソフトキー設定（スペシャルモード）</value>
    ''' <returns>ソフトキー設定（スペシャルモード）</returns>
    Public Property SoftKeySetting() As Parameter.CSoftKeySetting
        Get
            Return Me.mySoftKeySetting
        End Get
        Set(ByVal Value As Parameter.CSoftKeySetting)
            Me.mySoftKeySetting = Value
        End Set
    End Property

    ''' <summary>OpenAPIアプリケーションリストを取得／設定します</summary>
    ''' <value>OpenAPIアプリケーションリスト</value>
    ''' <returns>OpenAPIアプリケーションリスト</returns>
    Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
        Get
            ' Returns the held list itself, so changes made through it show in this panel. Copy
            ' calls the list's own Copy instead of sharing this reference.
            Return myOpenapiApplicationEntryList
        End Get
        Set(ByVal value As Parameter.COpenapiApplicationEntryList)
            myOpenapiApplicationEntryList = value
        End Set
    End Property

    ''' <summary>OpenAPI情報を取得／設定します</summary>
    ''' <value>OpenAPI情報</value>
    ''' <returns>OpenAPI情報</returns>
    Public Property OpenapiAppSetting() As COpenapiAppSetting
        Get
            Return myOpenapiAppSetting
        End Get
        Set(ByVal value As COpenapiAppSetting)
            myOpenapiAppSetting = value
        End Set
    End Property

    ''' <summary>
    ''' グループ所属アプリケーションリストの情報を取得／設定します。
    ''' </summary>
    ''' <value>CGroupAffiliationAppList</value>
    ''' <returns>CGroupAffiliationAppList</returns>
    Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
        Get
            Return Me.myGroupAffiliationAppList
        End Get
        Set(ByVal Value As CGroupAffiliationAppList)
            Me.myGroupAffiliationAppList = Value
        End Set
    End Property

    ''' <summary>
    ''' パネル一覧リストの情報を取得／設定します。
    ''' </summary>
    ''' <value>CPanelTopMenuList</value>
    ''' <returns>CPanelTopMenuList</returns>
    Public Property PanelTopMenuList() As CPanelTopMenuList
        Get
            Return Me.myPanelTopMenuList
        End Get
        Set(ByVal Value As CPanelTopMenuList)
            Me.myPanelTopMenuList = Value
        End Set
    End Property

#End Region

    ''' <summary>オブジェクトのコピーを返します．</summary>
    ''' <returns><see cref="CPanel">コピーである操作パネル情報</see></returns>
    Public Function Copy() As CPanel
        ' Each nested member goes through its own Copy, and strings are assigned directly. Strings
        ' are immutable in .NET, so the two panels share nothing changeable through them.
        Dim objInfo As New CPanel
        With objInfo
            ' A nested member that is Nothing raises NullReferenceException at its .Copy call. The
            ' setters are independent, so their order does not change the result.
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
            .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy()
            .OpenapiAppSetting = Me.OpenapiAppSetting.Copy
            .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy
            .SoftKeySetting = Me.SoftKeySetting.Copy
            ' A new field must be added both here and in Equals, or the copy keeps the field's
            ' initial value instead.
            .PanelTopMenuList = Me.PanelTopMenuList.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' オブジェクトが等しいかを返します．
    ''' </summary>
    ''' <param name="objInfo">比較対象の<see cref="CPanel">操作パネル</see>情報</param>
    ''' <returns>オブジェクトが等しければ True</returns>
    Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
        ' objInfo must not be Nothing, because the first member access raises
        ' NullReferenceException. Only a call with a CPanel-typed argument reaches this overload,
        ' since Object.Equals is not overridden.
        Dim objTmp As CPanel = objInfo

        ' The checks run in sequence and the first mismatch returns False. Nested members use
        ' their own Equals, so their comparison rules belong to those types.
        If (Me.SystemAutoReset.Equals(objTmp.SystemAutoReset) = False) Then Return False
        If (Me.AutoReset.Equals(objTmp.AutoReset) = False) Then Return False
        ' String members use String.Equals, which is ordinal and case-sensitive, so "off" differs
        ' from "Off". A Nothing string on Me throws.
        If (Me.AdfReset.Equals(objTmp.AdfReset) = False) Then Return False
        If (Me.NextJobReset.Equals(objTmp.NextJobReset) = False) Then Return False
        If (Me.AutoClearByUser.Equals(objTmp.AutoClearByUser) = False) Then Return False
        If (Me.NormalAndEnlargeInitialSetting.Equals(objTmp.NormalAndEnlargeInitialSetting) = False) Then Return False
        If (Me.EnlargedDisplay.Equals(objTmp.EnlargedDisplay) = False) Then Return False
        If (Me.InitialMode.Equals(objTmp.InitialMode) = False) Then Return False
        If (Me.ScanDisplay.Equals(objTmp.ScanDisplay) = False) Then Return False
        If (Me.FaxDisplay.Equals(objTmp.FaxDisplay) = False) Then Return False
        If (Me.JobDisplay.Equals(objTmp.JobDisplay) = False) Then Return False
        If (Me.CopyDisplay.Equals(objTmp.CopyDisplay) = False) Then Return False
        If (Me.Language.Equals(objTmp.Language) = False) Then Return False
        If (Me.LanguageDisplay.Equals(objTmp.LanguageDisplay) = False) Then Return False
        If (Me.Unit.Equals(objTmp.Unit) = False) Then Return False
        If (Me.DisplayJamCode.Equals(objTmp.DisplayJamCode) = False) Then Return False
        If (Me.ApplicationKey.Equals(objTmp.ApplicationKey) = False) Then Return False
        If (Me.OpenapiApplicationEntryList.Equals(objTmp.OpenapiApplicationEntryList) = False) Then Return False
        If (Me.OpenapiAppSetting.Equals(objTmp.OpenapiAppSetting) = False) Then Return False
        If (Me.GroupAffiliationAppList.Equals(objTmp.GroupAffiliationAppList) = False) Then Return False
        If (Me.PanelTopMenuList.Equals(objTmp.PanelTopMenuList) = False) Then Return False
        ' SoftKeySetting is compared last, although Copy handles it earlier. The order only
        ' decides which mismatch is found first.
        If (Me.SoftKeySetting.Equals(objTmp.SoftKeySetting) = False) Then Return False
        ' Clears only the local alias; the caller's reference is not touched.
        objTmp = Nothing
        Return True
    End Function
End Class

End Namespace
