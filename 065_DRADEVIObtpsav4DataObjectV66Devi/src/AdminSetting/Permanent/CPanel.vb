' Holds the operation panel tab settings: nested parameter objects for resets, display modes, keys
' and application lists, plus plain string settings. Every nested object is created at
' construction, so Copy and Equals can call into each one without null checks. Copy fills a new
' instance, copying each nested object through its own Copy and assigning the strings directly.
' Equals walks the members in a fixed order and returns False at the first mismatch. The string
' properties store any text given, without checking it against the Unit_ or COMMON_ constants.
Imports System.Xml.Serialization

'************************************************************************************
'クラス　：CPanel
'機能　　：操作パネルタブデータを保持
'補足　　：
'************************************************************************************

Namespace AdminSetting.Permanent
	''' <summary>
	''' Serializable lets formatter-based serialization carry all the private fields. No property
	''' here is marked XmlIgnore, so an XmlSerializer would write every public read/write property.
	''' </summary>
	<Serializable()> _
	Public Class CPanel
        '操作パネル
        Private mySystemAutoReset As New AdminSetting.Permanent.Parameter.CSystemAutoReset
        Private myAutoReset As New AdminSetting.Permanent.Parameter.CAutoReset
        ''' <summary>
        ''' String settings default to "", and Equals compares them as exact text, so "" and "Off"
        ''' count as different values.
        ''' </summary>
        Private myAdfReset As String = ""
        Private myNextJobReset As New AdminSetting.Permanent.Parameter.CNextJobReset
        Private myAutoClearByUser As String = ""
        ''' <summary>
        ''' Defaults to COMMON_OFF rather than "", so a fresh instance already holds the off text.
        ''' </summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        Private myEnlargedDisplay As New AdminSetting.Permanent.Parameter.CEnlargedDisplay     '拡大表示（64dpi表示）
        Private myInitialMode As New AdminSetting.Permanent.Parameter.CInitialMode
        Private myScanDisplay As New AdminSetting.Permanent.Parameter.CScanDisplay
        Private myFaxDisplay As New AdminSetting.Permanent.Parameter.CFaxDisplay
        ''' <summary>
        ''' JobDisplay and CopyDisplay are plain strings, unlike the scan and FAX displays, which
        ''' are nested objects.
        ''' </summary>
        Private myJobDisplay As String = ""
        Private myCopyDisplay As String = ""
        Private myLanguage As String = ""
        Private myLanguageDisplay As String = COMMON_OFF
        ''' <summary>
        ''' Starts empty, which is none of the Unit_ constants. Equals treats "" as its own value.
        ''' </summary>
        Private myUnit As String = ""
        ''' <summary>
        ''' Defaults to COMMON_OFF, like LanguageDisplay and NormalAndEnlargeInitialSetting.
        ''' </summary>
        Private myDisplayJamCode As String = COMMON_OFF
        Private myApplicationKey As New AdminSetting.Permanent.Parameter.CApplicationKey
        Private mySoftKeySetting As New AdminSetting.Permanent.Parameter.CSoftKeySetting
        Private myOpenapiApplicationEntryList As New AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList

        ''' <summary>
        ''' Created at construction, like the parameter objects above. Copy and Equals call into it
        ''' the same way.
        ''' </summary>
        Private myOpenapiAppSetting As New COpenapiAppSetting

        Private myGroupAffiliationAppList As New CGroupAffiliationAppList

        Private myPanelTopMenuList As New CPanelTopMenuList

        'Const
        Public Const Unit_Metric As String = "Metric"           'Metric
        Public Const Unit_Inch As String = "Inch"               'Inch
        Public Const Unit_InchFraction As String = "InchFraction" '4/8


        ''' <summary>
        ''' On/Off texts for the string settings that default to COMMON_OFF. Comparisons elsewhere
        ''' in the class are ordinal, so letter case matters.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        '******************************************************************************
        '機能　：Publicプロパティ
        '書式　：Public Property プロパティ名 As データ型
        '引数　：
        '戻り値：プロパティの仕様を参照
        '機能説明　：各メンバ変数へのアクセスを行う
        '******************************************************************************
        'システム自動リセット
        Public Property SystemAutoReset() As AdminSetting.Permanent.Parameter.CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property

        '放置自動初期化機能
        Public Property AutoReset() As AdminSetting.Permanent.Parameter.CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        'ADFリセット
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                ' Any text is stored as given. Equals later compares it ordinally against the
                ' other instance.
                myAdfReset = Value
            End Set
        End Property

        '次ジョブ
        Public Property NextJobReset() As AdminSetting.Permanent.Parameter.CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        '自動クリア(標準〜拡大)
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        '標準・拡大画面初期設定
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal Value As String)
                ' Stored unchecked. Equals compares it as exact text, so "Off" and "off" differ.
                myNormalAndEnlargeInitialSetting = Value
            End Set
        End Property

        '初期表示モード
        Public Property InitialMode() As AdminSetting.Permanent.Parameter.CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        'スキャン画面表示
        Public Property ScanDisplay() As AdminSetting.Permanent.Parameter.CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property
        'FAX画面表示
        Public Property FaxDisplay() As AdminSetting.Permanent.Parameter.CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property


        '操作中のジョブ表示
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        'コピー画面表示
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        '言語選択
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                ' Language is compared as exact text in Equals.
                myLanguage = Value
            End Set
        End Property

        '言語選択表示
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal Value As String)
                myLanguageDisplay = Value
            End Set
        End Property

        '単位系
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                ' No check is made against Unit_Metric, Unit_Inch or Unit_InchFraction.
                myUnit = Value
            End Set
        End Property

        'エラーコード表示
        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                ' Stored as given. The COMMON_OFF default is kept only until a caller assigns
                ' something else.
                myDisplayJamCode = Value
            End Set
        End Property

        '操作パネル機能の表示
        '拡大表示（64dpi表示）
        Public Property EnlargedDisplay() As AdminSetting.Permanent.Parameter.CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CEnlargedDisplay)
                myEnlargedDisplay = Value
            End Set
        End Property


        'Change functionの表示
        Public Property ApplicationKey() As AdminSetting.Permanent.Parameter.CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CApplicationKey)
                myApplicationKey = Value
            End Set
        End Property

        'SoftKey設定
        Public Property SoftKeySetting() As AdminSetting.Permanent.Parameter.CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CSoftKeySetting)
                mySoftKeySetting = Value
            End Set
        End Property

        'OpenAPIアプリケーション設定
        Public Property OpenapiApplicationEntryList() As AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = Value
            End Set
        End Property

        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal Value As COpenapiAppSetting)
                ' Replaces the held setting object. If Value is Nothing, later Copy and Equals
                ' calls fail on this member.
                myOpenapiAppSetting = Value
            End Set
        End Property

        'グループ所属アプリケーション設定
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
            Set(ByVal Value As CPanelTopMenuList)
                ' Same rule as the other nested members: Copy and Equals need a non-Nothing value
                ' here.
                myPanelTopMenuList = Value
            End Set
        End Property


        '******************************************************************************
        '機能　：インスタンス生成
        '書式　：
        '引数　：なし
        '戻り値：なし
        '機能説明　：各メンバ変数を初期化する
        '******************************************************************************
        Public Sub New()
        End Sub


        '************************************************************************************
        '機能　：オブジェクトのコピーを返す
        '書式　：Public Function Copy() As CPanel
        '引数　：なし
        '戻り値：コピーしたインスタンス
        '機能説明　：オブジェクトのディープコピーを行う
        '************************************************************************************
        Public Function Copy() As CPanel
            ' The new instance starts with its own default nested objects, and each one is then
            ' replaced below.
            Dim objNewInstance As New CPanel

            With objNewInstance
                ' Each nested object is given the result of its own Copy rather than the same
                ' reference. How deep the copy goes depends on each type's Copy.
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                ' Strings are immutable, so assigning the same reference is enough for them.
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
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy
                ' SoftKeySetting is copied after the application lists, while Equals checks it
                ' last. Each member is handled exactly once in both.
                .SoftKeySetting = Me.SoftKeySetting.Copy
                .PanelTopMenuList = Me.PanelTopMenuList.Copy
            End With

            Return objNewInstance
        End Function

        '***********************************************************************************
        '機能　：同値性の判断（個別）
        '書式　：Public Function Equals(objInfo As CPanel) As Boolean
        '引数　：objInfo   CPanel 比較対象のインスタンス
        '戻り値：比較結果　True:同値、False:非同値
        '機能説明　：指定されたインスタンスと現在のインスタンスとのプロパティ値を比較する
        '***********************************************************************************
        Public Shadows Function Equals(ByVal objInfo As CPanel) As Boolean
            ' objInfo must not be Nothing. Because Equals is declared with Shadows, a call through
            ' an Object reference uses Object.Equals instead of this member-by-member check.
            With objInfo
                ' Nested members are compared through their own Equals, so their rules decide the
                ' result.
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then
                    Return False
                End If

                If Not Me.AutoReset.Equals(.AutoReset) Then
                    Return False
                End If

                ' This instance's string must not be Nothing, since the instance String.Equals is
                ' called on it. The comparison is ordinal and case-sensitive.
                If Not Me.AdfReset.Equals(.AdfReset) Then
                    Return False
                End If

                If Not Me.NextJobReset.Equals(.NextJobReset) Then
                    Return False
                End If

                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then
                    Return False
                End If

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

                ' For example, "Inch" and "inch" are unequal here, even though both name the same
                ' unit.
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

                ' PanelTopMenuList is checked before SoftKeySetting. Either mismatch ends the walk
                ' with False.
                If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then
                    Return False
                End If

                If Not Me.SoftKeySetting.Equals(.SoftKeySetting) Then
                    Return False
                End If
            End With

            ' Reached only when every member matched.
            Return True
        End Function

    End Class
End Namespace
