' Groups the operation panel settings: plain string settings, plus nested setting objects for
' reset, display, initial mode, application key, soft keys, OpenAPI applications, group
' affiliation and top menu. Every nested object is created by its field initializer, so a new
' panel holds no Nothing unless a setter stores one. Copy builds a new panel by calling each
' nested object's own Copy and assigning the strings. Equals checks the same settings, delegating
' to the nested Equals and comparing strings as case-sensitive text, and stops at the first
' difference.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>パネルクラス</summary>
    Public Class CPanel
        ''' <summary>システムの自動消去設定を定義</summary>
        Private mySystemAutoReset As New Parameter.CSystemAutoReset()
        ''' <summary>オートリセット設定を定義</summary>
        Private myAutoReset As New Parameter.CAutoReset()
        ''' <summary>ADFリセット設定を定義</summary>
        Private myAdfReset As String = ""
        ''' <summary>ネクストジョブリセット設定を定義</summary>
        Private myNextJobReset As New Parameter.CNextJobReset()
        ''' <summary>ユーザ別記憶機能を定義</summary>
        Private myAutoClearByUser As String = ""
        ''' <summary>標準/拡大時初期設定を定義</summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        ''' <summary>拡大表示機能を定義</summary>
        Private myEnlargedDisplay As New Parameter.CEnlargedDisplay()
        ''' <summary>初期モードを定義</summary>
        Private myInitialMode As New Parameter.CInitialMode()
        ''' <summary>スキャン時の表示方法設定を定義</summary>
        Private myScanDisplay As New Parameter.CScanDisplay()
        ''' <summary>ファクス時の表示方法設定を定義</summary>
        Private myFaxDisplay As New Parameter.CFaxDisplay()
        ''' <summary>ジョブリスト表示項目選択を定義</summary>
        Private myJobDisplay As String = ""
        ''' <summary>コピー用紙選択を定義</summary>
        Private myCopyDisplay As String = ""
        ''' <summary>本体操作部表示言語設定を定義</summary>
        Private myLanguage As String = ""
        ''' <summary>表示を日本語に切り替える</summary>
        Private myLanguageDisplay As String = COMMON_OFF
        ''' <summary>表示単位設定を定義</summary>
        Private myUnit As String = ""
        ''' <summary>ジャムコードを表示を定義</summary>
        Private myDisplayJamCode As String = COMMON_OFF
        ''' <summary>アプリケーション設定を定義</summary>
        Private myApplicationKey As New Parameter.CApplicationKey()
        ''' <summary>ソフトキー設定を定義</summary>
        Private mySoftKeySetting As New Parameter.CSoftKeySetting()
        ''' <summary>
        ''' Created empty by its initializer, like the other nested settings. Copy and Equals both
        ''' include it.
        ''' </summary>
        Private myOpenapiApplicationEntryList As New Parameter.COpenapiApplicationEntryList()

        ''' <summary>
        ''' Replaced in a copy by the result of its own Copy, not shared.
        ''' </summary>
        Private myOpenapiAppSetting As New COpenapiAppSetting()

        ''' <summary>
        ''' Also copied and compared through its own Copy and Equals.
        ''' </summary>
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList()
        'Top Menu
        Private myPanelTopMenuList As New CPanelTopMenuList()
        ' Const Data
        Public Const Unit_Metric As String = "Metric"
        ''' <summary>
        ''' Text values for Unit. Unit is stored as free text, and nothing in this class checks it
        ''' against these names.
        ''' </summary>
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        ''' <summary>
        ''' On/Off text used as the starting value of NormalAndEnlargeInitialSetting,
        ''' LanguageDisplay and DisplayJamCode. The other string settings start empty, and Equals
        ''' treats "" and "Off" as different.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' システムの自動消去設定を定義
        ''' </summary>
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Get
                Return Me.mySystemAutoReset
            End Get
            Set(ByVal value As Parameter.CSystemAutoReset)
                ' Setters for nested settings store the given reference, so the caller and the
                ' panel share that object. Copy calls each nested Copy instead.
                Me.mySystemAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' オートリセット設定を定義
        ''' </summary>
        Public Property AutoReset() As Parameter.CAutoReset
            Get
                Return Me.myAutoReset
            End Get
            Set(ByVal value As Parameter.CAutoReset)
                Me.myAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' ADFリセット設定を定義
        ''' </summary>
        Public Property AdfReset() As String
            Get
                Return Me.myAdfReset
            End Get
            Set(ByVal value As String)
                ' Starts empty. Equals calls Equals on this string directly, so a Nothing here
                ' raises NullReferenceException during comparison.
                Me.myAdfReset = value
            End Set
        End Property

        ''' <summary>
        ''' ネクストジョブリセット設定を定義
        ''' </summary>
        Public Property NextJobReset() As Parameter.CNextJobReset
            Get
                Return Me.myNextJobReset
            End Get
            Set(ByVal value As Parameter.CNextJobReset)
                Me.myNextJobReset = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザ別記憶機能を定義
        ''' </summary>
        Public Property AutoClearByUser() As String
            Get
                Return Me.myAutoClearByUser
            End Get
            Set(ByVal value As String)
                Me.myAutoClearByUser = value
            End Set
        End Property

        ''' <summary>
        ''' 標準/拡大時初期設定を定義
        ''' </summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                ' Starts as "Off", not empty, so a new panel differs in Equals from one where this
                ' was set to "".
                Return Me.myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                Me.myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 初期モードを定義
        ''' </summary>
        Public Property InitialMode() As Parameter.CInitialMode
            Get
                Return Me.myInitialMode
            End Get
            Set(ByVal value As Parameter.CInitialMode)
                Me.myInitialMode = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン時の表示方法設定を定義
        ''' </summary>
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Get
                Return Me.myScanDisplay
            End Get
            Set(ByVal value As Parameter.CScanDisplay)
                Me.myScanDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' ファクス時の表示方法設定を定義
        ''' </summary>
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Get
                Return Me.myFaxDisplay
            End Get
            Set(ByVal value As Parameter.CFaxDisplay)
                Me.myFaxDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブリスト表示項目選択を定義
        ''' </summary>
        Public Property JobDisplay() As String
            Get
                Return Me.myJobDisplay
            End Get
            Set(ByVal value As String)
                Me.myJobDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' コピー用紙選択を定義
        ''' </summary>
        Public Property CopyDisplay() As String
            Get
                Return Me.myCopyDisplay
            End Get
            Set(ByVal value As String)
                Me.myCopyDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 本体操作部表示言語設定を定義
        ''' </summary>
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                ' Starts empty, while LanguageDisplay starts as "Off". The two are stored and
                ' compared independently.
                Me.myLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' 表示を日本語に切り替える
        ''' </summary>
        Public Property LanguageDisplay() As String
            Get
                Return Me.myLanguageDisplay
            End Get
            Set(ByVal value As String)
                Me.myLanguageDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 表示単位設定をを定義
        ''' </summary>
        Public Property Unit() As String
            Get
                Return Me.myUnit
            End Get
            Set(ByVal value As String)
                ' Accepts any text. Unit_Metric, Unit_Inch and Unit_InchFraction are the named
                ' choices, and Equals compares them with exact case.
                Me.myUnit = value
            End Set
        End Property

        ''' <summary>
        ''' ジャムコードを表示を定義
        ''' </summary>
        Public Property DisplayJamCode() As String
            Get
                Return Me.myDisplayJamCode
            End Get
            Set(ByVal value As String)
                ' Starts as "Off" and is compared as raw text.
                Me.myDisplayJamCode = value
            End Set
        End Property

        ''' <summary>
        ''' 拡大表示機能を定義
        ''' </summary>
        Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
            Get
                Return Me.myEnlargedDisplay
            End Get
            Set(ByVal value As Parameter.CEnlargedDisplay)
                Me.myEnlargedDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' アプリケーション設定を定義
        ''' </summary>
        Public Property ApplicationKey() As Parameter.CApplicationKey
            Get
                Return Me.myApplicationKey
            End Get
            Set(ByVal value As Parameter.CApplicationKey)
                Me.myApplicationKey = value
            End Set
        End Property


        ''' <summary>
        ''' 割付ソフトキーを定義
        ''' </summary>
        Public Property SoftKeySetting() As Parameter.CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal value As Parameter.CSoftKeySetting)
                ' Stores the reference as given. Copy and Equals use the nested object's own
                ' methods.
                mySoftKeySetting = value
            End Set
        End Property

        Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
            Get
                Return Me.myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As Parameter.COpenapiApplicationEntryList)
                ' The reference is stored as given. Copy later duplicates it through its Copy.
                Me.myOpenapiApplicationEntryList = value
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
                ' The reference is stored as given, so outside changes to this object show in the
                ' panel.
                myGroupAffiliationAppList = value
            End Set
        End Property
        ''' <summary>
        ''' Panel Top Menuを定義
        ''' </summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return Me.myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                ' Replaced in Copy and compared in Equals like the other nested lists.
                Me.myPanelTopMenuList = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing, because the field initializers already create every nested object and set
        ''' the string defaults.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CPanel
            ' The new panel's default nested objects are replaced one by one with copies of this
            ' panel's objects.
            Dim objInfo As New CPanel()
            With objInfo
                .SystemAutoReset = Me.SystemAutoReset.Copy()
                .AutoReset = Me.AutoReset.Copy()
                ' Strings are immutable, so plain assignment gives the copy its own value.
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
                ' In VB, Copy without parentheses still calls the method, so this duplicates the
                ' list rather than assigning a reference to it.
                .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy
                .OpenapiAppSetting = Me.OpenapiAppSetting.Copy()
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
                ' The same call-without-parentheses form as above, which also produces a copy.
                .SoftKeySetting = Me.SoftKeySetting.Copy
                .PanelTopMenuList = Me.PanelTopMenuList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Provides a method that enables strict comparison of CPanel instance.
        ''' </summary>
        ''' <param name="objInfo">CPanel instance to be compared.</param>
        ''' <returns>A boolean value which indicates if both instances are equal(True) or not(False).</returns>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            ' Returns False at the first difference, and a Nothing argument raises
            ' NullReferenceException on the first member access. As an Overloads, it is chosen
            ' only when the argument is typed as CPanel, and a call through Object reaches the
            ' inherited Equals. Copy and Equals each cover all 22 settings, so a new setting must
            ' be added to both.
            With objInfo
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
                If Not Me.AutoReset.Equals(.AutoReset) Then Return False
                ' String settings use the instance String.Equals, which is ordinal and
                ' case-sensitive. "" differs from "Off", and a Nothing value on this side raises
                ' NullReferenceException.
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
                If Not Me.ApplicationKey.Equals(.ApplicationKey) Then Return False
                ' Nested settings delegate to their own Equals, and the result depends on how each
                ' type defines it.
                If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then Return False
                If Not Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) Then Return False
                If Not Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then Return False
                If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then Return False
                ' Checked last here, although Copy copies it before PanelTopMenuList. The order
                ' only decides which check fails first.
                If Not Me.SoftKeySetting.Equals(.SoftKeySetting) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
