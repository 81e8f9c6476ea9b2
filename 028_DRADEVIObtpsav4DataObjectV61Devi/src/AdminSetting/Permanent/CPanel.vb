' Groups the panel admin settings. Thirteen are nested setting objects for reset behaviour,
' start-up mode, scan, fax and enlarged display, keys, application lists and the top menu. Nine
' are strings for ADF reset, user auto-clear, start-up mode, job and copy display, language, unit
' and jam-code display. Each nested object starts as a new instance built by its field
' initializer. Copy passes each one through its own Copy and assigns each string, while Equals
' walks all 22 members through their own Equals and returns False at the first difference. The
' class adds no rules of its own beyond these defaults and the member-by-member delegation.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' パネル情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPanel
#Region "Enum/Const"
        ''' <summary>
        ''' 単位設定1=ミリメートル
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Unit_Metric As String = "Metric"
        ''' <summary>
        ''' 単位設定2=インチ
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Unit_Inch As String = "Inch"
        ''' <summary>
        ''' 単位設定3=分数(インチ)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Unit_InchFraction As String = "InchFraction"


        ''' <summary>
        ''' On/Off text used as the starting value of NormalAndEnlargeInitialSetting,
        ''' LanguageDisplay and DisplayJamCode; the other six strings start as "".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region
#Region "Member"
        ''' <summary>
        ''' システム用自動リセット設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemAutoReset As New CSystemAutoReset
        ''' <summary>
        ''' 自動リセット設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoReset As New CAutoReset
        ''' <summary>
        ''' ADF動作初期化設定(文字列型)
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdfReset As String = ""
        ''' <summary>
        ''' 緊急コピー後設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNextJobReset As New CNextJobReset

        ''' <summary>
        ''' ユーザーオート解除設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoClearByUser As String = ""

        ''' <summary>
        ''' 通常と拡大起動時のモードFAX・スキャン起動時のモード
        ''' </summary>
        ''' <remarks></remarks>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF

        ''' <summary>
        ''' 拡大表示起動設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEnlargedDisplay As New CEnlargedDisplay

        ''' <summary>
        ''' 起動モード設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myInitialMode As New CInitialMode

        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myScanDisplay As New CScanDisplay

        ''' <summary>
        ''' ファクス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myFaxDisplay As New CFaxDisplay

        ''' <summary>
        ''' ジョブ表示設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myJobDisplay As String = ""

        ''' <summary>
        ''' コピー基本設定表示間隔設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCopyDisplay As String = ""

        ''' <summary>
        ''' 表示言語設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myLanguage As String = ""

        ''' <summary>
        ''' 言語表示設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myLanguageDisplay As String = COMMON_OFF

        ''' <summary>
        ''' 単位設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myUnit As String = ""

        ''' <summary>
        ''' ジャムコード表示設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myDisplayJamCode As String = COMMON_OFF


        ''' <summary>
        ''' アプリケーションキー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myApplicationKey As New CApplicationKey

        ''' <summary>
        ''' ソフトキー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySoftKeySetting As New CSoftKeySetting


        ''' <summary>
        ''' 標準搭載アプリケーション登録リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList

        ''' <summary>
        ''' 標準搭載アプリケーション設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myOpenapiAppSetting As New COpenapiAppSetting

        ''' <summary>
        ''' グループ所属アプリケーション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList

        'パネルトップメニュー登録リスト
        Private myPanelTopMenuList As New CPanelTopMenuList()

#End Region
#Region "Property"
        ''' <summary>
        ''' システム用自動リセット設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                ' Copy duplicates this object through its own Copy and Equals compares it through
                ' its own Equals; this class adds no logic around it.
                Return mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                ' Stores the value passed in as it is; the setter itself makes no copy.
                mySystemAutoReset = value
            End Set
        End Property
        ''' <summary>
        ''' 自動リセット設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoReset() As CAutoReset
            Get
                ' Handled by Copy and Equals the same way as SystemAutoReset, through its own
                ' methods.
                Return myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                myAutoReset = value
            End Set
        End Property
        ''' <summary>
        ''' Adf動作初期化設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdfReset() As String
            Get
                ' Starts as "". Equals calls the instance String.Equals on this side, so a Nothing
                ' stored by the setter raises NullReferenceException there, while Nothing on the
                ' other side compares unequal.
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property
        ''' <summary>
        ''' 緊急コピー後設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NextJobReset() As CNextJobReset
            Get
                ' Copied and compared through its own Copy and Equals, like the other nested
                ' settings.
                Return myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                myNextJobReset = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーオート解除設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoClearByUser() As String
            Get
                ' Starts as "" and is compared as exact, case-sensitive text.
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property
        ''' <summary>
        ''' 通常と拡大起動時のモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>FAX・スキャン起動時のモード</remarks>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                ' Starts as "Off", unlike the empty-string settings. A freshly built panel and one
                ' whose setter received "" for this value therefore compare unequal.
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 起動モード設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InitialMode() As CInitialMode
            Get
                ' Nested start-up mode object; Equals checks it right after EnlargedDisplay.
                Return myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                myInitialMode = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanDisplay() As CScanDisplay
            Get
                ' Nested scan display object; Equals checks it right after InitialMode.
                Return myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                myScanDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' ファクス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxDisplay() As CFaxDisplay
            Get
                ' Nested fax display object; Equals checks it right after ScanDisplay.
                Return myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                myFaxDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' ジョブ表示設定(文字列型)
        ''' </summary>
        Public Property JobDisplay() As String
            Get
                ' Starts as "" and is compared as exact text; nothing in this class interprets the
                ' value.
                Return myJobDisplay
            End Get
            Set(ByVal value As String)
                myJobDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' コピー基本設定表示間隔設定(文字列型)
        ''' </summary>
        Public Property CopyDisplay() As String
            Get
                ' Starts as "" and is compared with an ordinal String.Equals, so differing case or
                ' spacing counts as a difference.
                Return myCopyDisplay
            End Get
            Set(ByVal value As String)
                myCopyDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' 表示言語設定(文字列型)
        ''' </summary>
        Public Property Language() As String
            Get
                ' Starts as ""; Equals compares it as exact text, and this class does no mapping
                ' between language values.
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        ''' <summary>
        ''' 言語表示設定(文字列型)
        ''' </summary>
        Public Property LanguageDisplay() As String
            Get
                ' Starts as "Off"; compared as raw text, so "off" would not match it.
                Return myLanguageDisplay
            End Get
            Set(ByVal value As String)
                myLanguageDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' 単位設定(文字列型)
        ''' </summary>
        Public Property Unit() As String
            Get
                ' Unit_Metric, Unit_Inch and Unit_InchFraction name values in this class, but the
                ' setter accepts any string and the value is compared as exact text; "Inch" and
                ' "inch" differ.
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        ''' <summary>
        ''' ジャムコード表示設定(文字列型)
        ''' </summary>
        Public Property DisplayJamCode() As String
            Get
                ' Starts as "Off", like LanguageDisplay.
                Return myDisplayJamCode
            End Get
            Set(ByVal value As String)
                myDisplayJamCode = value
            End Set
        End Property


        ''' <summary>
        ''' 拡大表示起動設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                ' Nested enlarged-display object, copied and compared through its own methods.
                Return myEnlargedDisplay
            End Get
            Set(ByVal value As CEnlargedDisplay)
                myEnlargedDisplay = value
            End Set
        End Property


        ''' <summary>
        ''' アプリケーションキー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ApplicationKey() As CApplicationKey
            Get
                ' Nested application-key object; Copy and Equals delegate to it.
                Return myApplicationKey
            End Get
            Set(ByVal value As CApplicationKey)
                myApplicationKey = value
            End Set
        End Property

        ''' <summary>
        ''' ソフトキー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SoftKeySetting() As CSoftKeySetting
            Get
                ' Nested soft-key object; Equals checks it last of all 22 members.
                Return mySoftKeySetting
            End Get
            Set(ByVal value As CSoftKeySetting)
                mySoftKeySetting = value
            End Set
        End Property

        ''' <summary>
        ''' 標準搭載アプリケーション登録リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                ' Nested application entry list, copied and compared through the list's own Copy
                ' and Equals.
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = value
            End Set
        End Property

        ''' <summary>
        ''' 標準搭載アプリケーション動作設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                ' Nested application setting object; Equals checks it right after the entry list.
                Return myOpenapiAppSetting
            End Get
            Set(ByVal value As COpenapiAppSetting)
                myOpenapiAppSetting = value
            End Set
        End Property

        ''' <summary>
        ''' グループ所属アプリケーション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                ' Nested group-affiliation list, handled through its own Copy and Equals.
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = value
            End Set
        End Property

        ''' <summary>
        ''' パネルトップメニュー登録リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                ' Nested top-menu list; Equals checks it just before SoftKeySetting.
                Return myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
        End Property

#End Region
#Region "コピーコンストラクタ"
        ''' <summary>
        ''' The new panel's field initializers build default nested objects and strings, which are
        ''' all replaced below, so every one of the 22 members ends up taken from this panel.
        ''' </summary>
        Public Function Copy() As CPanel
            Dim objInfo As New CPanel
            With objInfo
                ' Each nested setting object is passed through its own Copy rather than assigned,
                ' while strings are assigned directly because .NET strings are immutable.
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
            Return objInfo
        End Function
#End Region
        ''' <summary>
        ''' パネル情報データ比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するパネル情報クラス</param>
        ''' <returns>True=一致、False=不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            ' Checks all 22 members in a fixed order and returns False at the first difference.
            ' objInfo must not be Nothing, because each check reads a property from it.
            With objInfo
                'システム用自動リセット設定
                If Not SystemAutoReset.Equals(.SystemAutoReset) Then
                    ' The nested comparisons rely entirely on each type's own Equals; this class
                    ' does not look inside them.
                    Return False
                End If
                '自動リセット設定
                If Not AutoReset.Equals(.AutoReset) Then
                    Return False
                End If
                'ADF動作初期化設定(文字列型)
                If Not AdfReset.Equals(.AdfReset) Then
                    ' String members use the instance String.Equals, which is ordinal and
                    ' case-sensitive, and a Nothing argument compares unequal.
                    Return False
                End If
                '緊急コピー後設定
                If Not NextJobReset.Equals(.NextJobReset) Then
                    Return False
                End If
                'ユーザーオート解除設定
                If Not AutoClearByUser.Equals(.AutoClearByUser) Then
                    Return False
                End If
                '通常と拡大起動時のモード
                If Not NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then
                    ' Both sides hold "Off" when freshly built, so this check fails only when a
                    ' setter stored different text on one of them.
                    Return False
                End If
                '拡大表示起動設定
                If Not EnlargedDisplay.Equals(.EnlargedDisplay) Then
                    Return False
                End If

                '起動モード設定
                If Not InitialMode.Equals(.InitialMode) Then
                    Return False
                End If

                'スキャン設定
                If Not ScanDisplay.Equals(.ScanDisplay) Then
                    Return False
                End If


                'ファクス設定
                If Not FaxDisplay.Equals(.FaxDisplay) Then
                    Return False
                End If

                'ジョブ表示設定(文字列型)
                If Not JobDisplay.Equals(.JobDisplay) Then
                    Return False
                End If
                'コピー基本設定表示間隔設定(文字列型)
                If Not CopyDisplay.Equals(.CopyDisplay) Then
                    Return False
                End If
                '表示言語設定(文字列型)
                If Not Language.Equals(.Language) Then
                    Return False
                End If
                '言語表示設定(文字列型)
                If Not LanguageDisplay.Equals(.LanguageDisplay) Then
                    ' "Off" and "off" are different here, as for every string member.
                    Return False
                End If
                '単位設定(文字列型)
                If Not Unit.Equals(.Unit) Then
                    Return False
                End If
                'ジャムコード表示設定(文字列型)
                If Not DisplayJamCode.Equals(.DisplayJamCode) Then
                    Return False
                End If

                'アプリケーションキー設定
                If Not ApplicationKey.Equals(.ApplicationKey) Then
                    Return False
                End If

                '標準搭載アプリケーション登録リスト
                If Not OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then
                    Return False
                End If

                'OpenAPIアプリケーション設定
                If Not OpenapiAppSetting.Equals(.OpenapiAppSetting) Then
                    Return False

                End If

                '項目比較
                '<グループ所属アプリケーション>
                If Not GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then
                    Return False
                End If

                '<パネルトップメニュー登録リスト>
                If Not PanelTopMenuList.Equals(.PanelTopMenuList) Then
                    Return False
                End If

                'ソフトキー設定
                If Not SoftKeySetting.Equals(.SoftKeySetting) Then
                    Return False
                End If

            End With
            ' Reached only when all 22 checks match.
            Return True
        End Function
    End Class
End Namespace
