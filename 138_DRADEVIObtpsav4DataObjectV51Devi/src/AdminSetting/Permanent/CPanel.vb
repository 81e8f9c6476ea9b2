' Holds a set of panel settings, some as nested setting objects and the rest as String values,
' each behind a plain property with no validation. The constructor gives every member a value so
' that Copy and Equals can call into each one without null checks. Copy builds a new instance and
' replaces each member: nested objects through their own Copy, strings by assignment. Equals
' checks the same members in the same order and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' 設定データクラス
''' </summary>
''' <remarks></remarks>
Public Class CPanel

    ''' <summary>
    ''' 自己診断直後のリセット
    ''' </summary>
    ''' <remarks></remarks>
    Private mySystemAutoReset As CSystemAutoReset

    ''' <summary>
    ''' 自動リセット設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myAutoReset As CAutoReset

    ''' <summary>
    ''' 原稿台送り完了時の自動クリア設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myAdfReset As String

    ''' <summary>
    ''' 特定プログラムの終了後の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private myNextJobReset As CNextJobReset

    ''' <summary>
    ''' 自動クリア設定ボタン
    ''' </summary>
    ''' <remarks></remarks>
    Private myAutoClearByUser As String

    ''' <summary>
    ''' 倍率初期設定選択
    ''' </summary>
    ''' <remarks></remarks>
    Private myNormalAndEnlargeInitialSetting As String

    ''' <summary>
    ''' Enlarged Display
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnlargedDisplay As CEnlargedDisplay

    ''' <summary>
    ''' 初期設定モード選択
    ''' </summary>
    ''' <remarks></remarks>
    Private myInitialMode As CInitialMode

    ''' <summary>
    ''' Scan display
    ''' </summary>
    ''' <remarks></remarks>
    Private myScanDisplay As CScanDisplay

    ''' <summary>
    ''' Fax display
    ''' </summary>
    ''' <remarks></remarks>
    Private myFaxDisplay As CFaxDisplay

    ''' <summary>
    ''' Job display
    ''' </summary>
    ''' <remarks></remarks>
    Private myJobDisplay As String

    ''' <summary>
    ''' Copy display
    ''' </summary>
    ''' <remarks></remarks>
    Private myCopyDisplay As String

    ''' <summary>
    ''' 表示言語:設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myLanguage As String

    ''' <summary>
    ''' 表示言語:表示
    ''' </summary>
    ''' <remarks></remarks>
    Private myLanguageDisplay As String

    ''' <summary>
    ''' 距離単位
    ''' </summary>
    ''' <remarks></remarks>
    Private myUnit As String

    ''' <summary>
    ''' Display JAM code
    ''' </summary>
    ''' <remarks></remarks>
    Private myDisplayJamCode As String

    ''' <summary>
    ''' Application Key
    ''' </summary>
    ''' <remarks></remarks>
    Private myApplicationKey As CApplicationKey

    ''' <summary>
    ''' Unit may hold one of these three texts. The constructor leaves Unit as "", which matches
    ''' none of them, and nothing in this class checks the value.
    ''' </summary>
    Public Const Unit_Metric As String = "Metric"
    Public Const Unit_Inch As String = "Inch"
    Public Const Unit_InchFraction As String = "InchFraction"
    ''' <summary>
    ''' Only COMMON_OFF is used in this class, as a constructor default. Equals compares Strings
    ''' case-sensitively, so "off" would not equal it.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
    
    ''' <summary>
    ''' 自己診断直後のリセット
    ''' </summary>
    ''' <value>自己診断直後のリセット設定</value>
    ''' <returns>自己診断直後のリセット設定</returns>
    ''' <remarks></remarks>
    Public Property SystemAutoReset() As CSystemAutoReset
        Get
            Return mySystemAutoReset
        End Get
        Set(ByVal Value As CSystemAutoReset)
            ' Stored without a check. Only the constructor guarantees a fresh instance for this
            ' member.
            mySystemAutoReset = Value
        End Set
    End Property

    ''' <summary>
    ''' 自動リセット設定
    ''' </summary>
    ''' <value>自動リセット設定</value>
    ''' <returns>自動リセット設定</returns>
    ''' <remarks></remarks>
    Public Property AutoReset() As CAutoReset
        Get
            Return myAutoReset
        End Get
        Set(ByVal Value As CAutoReset)
            myAutoReset = Value
        End Set
    End Property

    ''' <summary>
    ''' 原稿台送り完了時の自動クリア設定
    ''' </summary>
    ''' <value>原稿台送り完了時の自動クリア設定</value>
    ''' <returns>原稿台送り完了時の自動クリア設定</returns>
    ''' <remarks></remarks>
    Public Property AdfReset() As String
        Get
            Return myAdfReset
        End Get
        Set(ByVal Value As String)
            ' Any text, including Nothing, is stored. A Nothing here makes Equals on this instance
            ' throw NullReferenceException, because Equals calls AdfReset.Equals.
            myAdfReset = Value
        End Set
    End Property

    ''' <summary>
    ''' 特定プログラムの終了後の処理
    ''' </summary>
    ''' <value>特定プログラムの終了後の処理設定</value>
    ''' <returns>特定プログラムの終了後の処理設定</returns>
    ''' <remarks></remarks>
    Public Property NextJobReset() As CNextJobReset
        Get
            Return myNextJobReset
        End Get
        Set(ByVal Value As CNextJobReset)
            myNextJobReset = Value
        End Set
    End Property

    ''' <summary>
    ''' 自動クリア設定ボタン
    ''' </summary>
    ''' <value>自動クリア設定ボタン</value>
    ''' <returns>自動クリア設定ボタン</returns>
    ''' <remarks></remarks>
    Public Property AutoClearByUser() As String
        Get
            Return myAutoClearByUser
        End Get
        Set(ByVal Value As String)
            ' Equals compares this with String.Equals, which is ordinal and case-sensitive, so
            ' "on" and "On" count as different.
            myAutoClearByUser = Value
        End Set
    End Property

    ''' <summary>
    ''' 倍率初期設定選択
    ''' </summary>
    ''' <value>倍率初期設定選択設定</value>
    ''' <returns>倍率初期設定選択設定</returns>
    ''' <remarks></remarks>
    Public Property NormalAndEnlargeInitialSetting() As String
        Get
            Return myNormalAndEnlargeInitialSetting
        End Get
        Set(ByVal Value As String)
            ' Starts as "Off" from the constructor, not "". An instance that keeps "" therefore
            ' does not equal a new CPanel.
            myNormalAndEnlargeInitialSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' 初期設定モード選択
    ''' </summary>
    ''' <value>初期設定モード選択設定</value>
    ''' <returns>初期設定モード選択設定</returns>
    ''' <remarks></remarks>
    Public Property InitialMode() As CInitialMode
        Get
            Return myInitialMode
        End Get
        Set(ByVal Value As CInitialMode)
            myInitialMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Scan display
    ''' </summary>
    ''' <value>Scan display設定</value>
    ''' <returns>Scan display設定</returns>
    ''' <remarks></remarks>
    Public Property ScanDisplay() As CScanDisplay
        Get
            Return myScanDisplay
        End Get
        Set(ByVal Value As CScanDisplay)
            myScanDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Fax display
    ''' </summary>
    ''' <value>Fax display設定</value>
    ''' <returns>Fax display設定</returns>
    ''' <remarks></remarks>
    Public Property FaxDisplay() As CFaxDisplay
        Get
            Return myFaxDisplay
        End Get
        Set(ByVal Value As CFaxDisplay)
            myFaxDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Job display
    ''' </summary>
    ''' <value>Job display設定</value>
    ''' <returns>Job display設定</returns>
    ''' <remarks></remarks>
    Public Property JobDisplay() As String
        Get
            ' Starts as "". Copy shares the String, which is safe because .NET strings are
            ' immutable.
            Return myJobDisplay
        End Get
        Set(ByVal Value As String)
            myJobDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy display
    ''' </summary>
    ''' <value>Copy display設定</value>
    ''' <returns>Copy display設定</returns>
    ''' <remarks></remarks>
    Public Property CopyDisplay() As String
        Get
            Return myCopyDisplay
        End Get
        Set(ByVal Value As String)
            myCopyDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' 表示言語:設定
    ''' </summary>
    ''' <value>表示言語:設定設定</value>
    ''' <returns>表示言語:設定設定</returns>
    ''' <remarks></remarks>
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal Value As String)
            ' Language and LanguageDisplay are separate values, each compared by Equals. Language
            ' starts as "", LanguageDisplay as "Off".
            myLanguage = Value
        End Set
    End Property

    ''' <summary>
    ''' 表示言語:表示
    ''' </summary>
    ''' <value>表示言語:表示設定</value>
    ''' <returns>表示言語:表示設定</returns>
    ''' <remarks></remarks>
    Public Property LanguageDisplay() As String
        Get
            Return myLanguageDisplay
        End Get
        Set(ByVal Value As String)
            myLanguageDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' 距離単位
    ''' </summary>
    ''' <value>距離単位設定</value>
    ''' <returns>距離単位設定</returns>
    ''' <remarks></remarks>
    Public Property Unit() As String
        Get
            Return myUnit
        End Get
        Set(ByVal Value As String)
            ' Any text is kept; nothing here checks it against the Unit_ constants.
            myUnit = Value
        End Set
    End Property

    ''' <summary>
    ''' Display JAM code
    ''' </summary>
    ''' <value>Display JAM code設定</value>
    ''' <returns>Display JAM code設定</returns>
    ''' <remarks></remarks>
    Public Property DisplayJamCode() As String
        Get
            Return myDisplayJamCode
        End Get
        Set(ByVal Value As String)
            ' Defaults to COMMON_OFF. Equals treats "" and "Off" as different values.
            myDisplayJamCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Enlarged Display
    ''' </summary>
    ''' <value>Enlarged Display設定</value>
    ''' <returns>Enlarged Display設定</returns>
    ''' <remarks></remarks>
    Public Property EnlargedDisplay() As CEnlargedDisplay
        Get
            Return myEnlargedDisplay
        End Get
        Set(ByVal Value As CEnlargedDisplay)
            myEnlargedDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Application Key
    ''' </summary>
    ''' <value>Application Key設定</value>
    ''' <returns>Application Key設定</returns>
    ''' <remarks></remarks>
    Public Property ApplicationKey() As CApplicationKey
        Get
            Return myApplicationKey
        End Get
        Set(ByVal Value As CApplicationKey)
            myApplicationKey = Value
        End Set
    End Property

    ''' <summary>
    ''' NormalAndEnlargeInitialSetting, LanguageDisplay and DisplayJamCode start at COMMON_OFF, and
    ''' every other String starts at "". Each nested setting gets a new default instance.
    ''' </summary>
    Public Sub New()
        mySystemAutoReset = New CSystemAutoReset()
        myAutoReset = New CAutoReset()
        myAdfReset = ""
        myNextJobReset = New CNextJobReset()
        myAutoClearByUser = ""
        myNormalAndEnlargeInitialSetting = COMMON_OFF
        myEnlargedDisplay = New CEnlargedDisplay
        myInitialMode = New CInitialMode()
        myScanDisplay = New CScanDisplay
        myFaxDisplay = New CFaxDisplay
        myJobDisplay = ""
        myCopyDisplay = ""
        myLanguage = ""
        myLanguageDisplay = COMMON_OFF
        myUnit = ""
        myDisplayJamCode = COMMON_OFF
        myApplicationKey = New CApplicationKey

    End Sub

    ''' <summary>
    ''' インスタンスを複製します
    ''' </summary>
    ''' <returns>複製されたインスタンスを返します</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPanel

        ' The default members that New CPanel creates are discarded as each one is replaced.
        ' Nested objects are duplicated by their own Copy methods, so the result depends on how
        ' deep those copies go.
        Copy = New CPanel()
        With Copy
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
        End With

    End Function

    ''' <summary>
    ''' プロパティ値を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPanel) As Boolean

        ' objInfo must not be Nothing. The first member that differs returns False. Nested members
        ' use their own Equals, and Strings use ordinal, case-sensitive comparison. A Nothing
        ' String on this instance throws NullReferenceException, while a Nothing String on objInfo
        ' only gives False.
        With objInfo
            If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then
                Return False
            ElseIf Me.AutoReset.Equals(.AutoReset) = False Then
                Return False
            ElseIf Me.AdfReset.Equals(.AdfReset) = False Then
                Return False
            ElseIf Me.NextJobReset.Equals(.NextJobReset) = False Then
                Return False
            ElseIf Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then
                Return False
            ElseIf Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) = False Then
                Return False
            ElseIf Me.EnlargedDisplay.Equals(.EnlargedDisplay) = False Then
                Return False
            ElseIf Me.InitialMode.Equals(.InitialMode) = False Then
                Return False
            ElseIf Me.ScanDisplay.Equals(.ScanDisplay) = False Then
                Return False
            ElseIf Me.FaxDisplay.Equals(.FaxDisplay) = False Then
                Return False
            ElseIf Me.JobDisplay.Equals(.JobDisplay) = False Then
                Return False
            ElseIf Me.CopyDisplay.Equals(.CopyDisplay) = False Then
                Return False
            ElseIf Me.Language.Equals(.Language) = False Then
                Return False
            ElseIf Me.LanguageDisplay.Equals(.LanguageDisplay) = False Then
                Return False
            ElseIf Me.Unit.Equals(.Unit) = False Then
                Return False
            ElseIf Me.DisplayJamCode.Equals(.DisplayJamCode) = False Then
                Return False
            ElseIf Me.ApplicationKey.Equals(.ApplicationKey) = False Then
                Return False
            End If
        End With

        ' Reached only when every member has matched.
        Return True

    End Function

End Class

End Namespace
