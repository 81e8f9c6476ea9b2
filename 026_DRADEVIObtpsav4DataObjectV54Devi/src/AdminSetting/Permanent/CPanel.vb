' Holds panel settings, using plain strings for simple choices and nested parameter objects for
' grouped ones such as auto reset, initial mode, scan and fax display, and Open API application
' entries. The constructor gives every field a non-null value. Copy and Equals depend on this,
' because they call members of each nested object and string without checks. Copy produces a new
' instance, duplicating each nested object through its own Copy and assigning the strings
' directly. Equals walks the same fields in the same order and returns False at the first
' mismatch.
Imports System.Xml.Serialization




Namespace AdminSetting.Permanent

    '****************************************************
    ' DataObject：パネル設定
    ' ――機能概要
    ' 　－パネル設定データを扱うための
    ' 　　機能を提供するオブジェクトです。
    '****************************************************
    Public Class CPanel

#Region "定数宣言"

        '単位
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        ''' <summary>
        ''' COMMON_OFF is the default the constructor gives to three string settings:
        ''' NormalAndEnlargeInitialSetting, LanguageDisplay and DisplayJamCode.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "フィールド"

        '本体の電源復帰後の自動リセット
        Private mySystemAutoReset As Parameter.CSystemAutoReset

        '自動リセット
        Private myAutoReset As Parameter.CAutoReset

        ' ADF／原稿ガラスの自動選択
        Private myAdfReset As String

        '自動リセット
        Private myNextJobReset As Parameter.CNextJobReset

        'パネルのクリアキー単独押下以外に、ユーザーによるクリア操作を行う場合にクリアされる設定を選択します
        Private myAutoClearByUser As String

        ' 標準画面・拡大表示の初期設定
        Private myNormalAndEnlargeInitialSetting As String

        '拡大表示
        Private myEnlargedDisplay As Parameter.CEnlargedDisplay

        '初期モード設定
        Private myInitialMode As Parameter.CInitialMode

        '基本設定(ScanDisplay)
        Private myScanDisplay As Parameter.CScanDisplay

        '基本設定(FaxDisplay)
        Private myFaxDisplay As Parameter.CFaxDisplay

        'ジョブ状況での表示を行うか選択します。
        Private myJobDisplay As String

        'コピーを表す単語でスレッドタイトル上で使用されます。
        Private myCopyDisplay As String

        ' 表示言語
        Private myLanguage As String

        ' 他言語表示
        Private myLanguageDisplay As String

        'GUI画面上で表示される単位
        Private myUnit As String

        'パネル上でのジャムコード表示
        Private myDisplayJamCode As String

        '拡張機能の有効/無効動作を設定します
        Private myApplicationKey As Parameter.CApplicationKey

        '情報表示先が選択されているOpen API アプリケーションのエントリーを保持するコレクション
        Private myOpenapiApplicationEntryList As Parameter.COpenapiApplicationEntryList

        'Open API アプリケーション設定
        Private myOpenapiAppSetting As COpenapiAppSetting

        'グループ所属アプリ
        Private myGroupAffiliationAppList As CGroupAffiliationAppList

        'パネルトップメニューリスト
        Private myPanelTopMenuList As CPanelTopMenuList

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 本体の電源復帰後の自動リセットを取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal value As Parameter.CSystemAutoReset)
                mySystemAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' 自動リセットを取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoReset() As Parameter.CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal value As Parameter.CAutoReset)
                myAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' ADF／原稿ガラスの自動選択を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property

        ''' <summary>
        ''' 自動リセットを取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NextJobReset() As Parameter.CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal value As Parameter.CNextJobReset)
                myNextJobReset = value
            End Set
        End Property

        ''' <summary>
        ''' パネルのクリアキー単独押下以外に、ユーザーによるクリア操作を行う場合にクリアされる設定を選択します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property

        ''' <summary>
        ''' 標準画面・拡大表示の初期設定を取得します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 拡大表示を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal value As Parameter.CEnlargedDisplay)
                myEnlargedDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 初期モード設定を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property InitialMode() As Parameter.CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal value As Parameter.CInitialMode)
                myInitialMode = value
            End Set
        End Property

        ''' <summary>
        ''' 基本設定(ScanDisplay)を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal value As Parameter.CScanDisplay)
                myScanDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 基本設定(FaxDisplay)を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal value As Parameter.CFaxDisplay)
                myFaxDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブ状況での表示を行うか選択します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal value As String)
                myJobDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' コピーを表す単語でスレッドタイトル上で使用されます
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal value As String)
                myCopyDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 表示言語を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' 他言語表示を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal value As String)
                myLanguageDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' GUI画面上で表示される単位を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        ''' <summary>
        ''' パネル上でのジャムコード表示を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal value As String)
                myDisplayJamCode = value
            End Set
        End Property

        ''' <summary>
        ''' 拡張機能の有効/無効動作を設定を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ApplicationKey() As Parameter.CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal value As Parameter.CApplicationKey)
                myApplicationKey = value
            End Set
        End Property

        ''' <summary>
        ''' 情報表示先が選択されているOpen API アプリケーションのエントリーを保持するコレクションを取得／設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As Parameter.COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = value
            End Set
        End Property

        ''' <summary>
        ''' Open API アプリケーション設定を取得／設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal value As COpenapiAppSetting)
                myOpenapiAppSetting = value
            End Set
        End Property

        ''' <summary>
        ''' グループ所属アプリを取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = value
            End Set
        End Property

        ''' <summary>
        ''' パネルトップメニューを取得／設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ' ********************************************************************************
        ' 機能         : コンストラクタ
        ' ――機能概要
        ' 　－インスタンスを生成します。
        ' ********************************************************************************
        Public Sub New()
            ' Every nested object is created here rather than left Nothing, because Copy and
            ' Equals dereference each one directly. A caller who sets one of these properties to
            ' Nothing makes both calls throw NullReferenceException.
            mySystemAutoReset = New Parameter.CSystemAutoReset()
            myAutoReset = New Parameter.CAutoReset()
            ' String settings without a specific default start empty, not Nothing, so that Equals
            ' can call String.Equals on them.
            myAdfReset = ""
            myNextJobReset = New Parameter.CNextJobReset()
            myAutoClearByUser = ""

            ' These "Off" defaults make a fresh object unequal to one whose value here is empty,
            ' since Equals compares the raw strings.
            myNormalAndEnlargeInitialSetting = COMMON_OFF
            myEnlargedDisplay = New Parameter.CEnlargedDisplay()
            myInitialMode = New Parameter.CInitialMode()
            myScanDisplay = New Parameter.CScanDisplay()
            myFaxDisplay = New Parameter.CFaxDisplay()
            myJobDisplay = ""
            myCopyDisplay = ""
            myLanguage = ""
            myLanguageDisplay = COMMON_OFF
            myUnit = ""
            myDisplayJamCode = COMMON_OFF
            ' The extension-key object and the Open API, group and top-menu lists also start as
            ' fresh empty objects, for the same reason as the settings above.
            myApplicationKey = New Parameter.CApplicationKey()
            myOpenapiApplicationEntryList = New Parameter.COpenapiApplicationEntryList()
            myOpenapiAppSetting = New COpenapiAppSetting()
            myGroupAffiliationAppList = New CGroupAffiliationAppList()
            myPanelTopMenuList = New CPanelTopMenuList()
        End Sub

#End Region

#Region "公開メソッド"

        '============================================
        '機能：オブジェクトをコピーする
        '============================================
        Public Function Copy() As CPanel

            ' The constructor call builds a full set of default nested objects, and each one is
            ' then overwritten by a copy, so those defaults are discarded.
            Dim retObj As CPanel
            retObj = New CPanel()

            With retObj
                ' Nested settings are duplicated through their own Copy, so the clone can be
                ' edited without touching this instance. How deep each copy goes is up to that
                ' type.
                .SystemAutoReset = Me.SystemAutoReset.Copy()
                .AutoReset = Me.AutoReset.Copy()
                ' Strings are assigned directly, which is enough because .NET strings are
                ' immutable.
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
                ' The Open API, group and top-menu objects are copied the same way, so if any of
                ' them is Nothing here the copy stops with NullReferenceException.
                .OpenapiAppSetting = Me.OpenapiAppSetting.Copy()

                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
                .PanelTopMenuList = Me.PanelTopMenuList.Copy()
            End With

            Return retObj
        End Function
        '============================================
        '機能：オブジェクトを比較する
        '============================================
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean

            ' objInfo must not be Nothing, because the With block reads its members from the first
            ' check on. The checks follow the field order used by Copy, and the first mismatch
            ' returns False without examining the rest.
            With objInfo
                ' Nested settings are judged by their own Equals, so those types decide what
                ' counts as equal for them.
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then
                    Return False
                End If

                If Not Me.AutoReset.Equals(.AutoReset) Then
                    Return False
                End If

                ' String settings use String.Equals, an exact ordinal match, so "" and "Off"
                ' differ, and so do values that differ only in case. Me's string must not be
                ' Nothing, since the call is made on it.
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

                ' Unit is compared as text, so "Metric" and "Inch" differ, and an empty unit
                ' matches only another empty unit.
                If Not Me.Unit.Equals(.Unit) Then
                    Return False
                End If

                If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then
                    Return False
                End If

                If Not Me.ApplicationKey.Equals(.ApplicationKey) Then
                    Return False
                End If

                ' The Open API entry list and the objects after it are compared by their own
                ' Equals, like the other nested settings.
                If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then
                    Return False
                End If

                If Not Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) Then
                    Return False
                End If

                If Not Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then
                    Return False
                End If

                If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then
                    Return False
                End If
            End With

            ' Reached only when every listed field matched.
            Return True

        End Function

#End Region

    End Class

End Namespace
