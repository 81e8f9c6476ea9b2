' Holds the operation panel settings, such as reset timers, initial screens for the setting, scan
' and fax modes, display choices, language, unit and jam-code display. Structured settings live in
' parameter objects created in New, while simple choices are plain strings. Copy builds a separate
' instance by calling each parameter object's Copy and assigning the strings. Equals walks the
' same settings in declaration order and returns False at the first difference. The strings are
' compared with instance Equals, so on the calling object they must not be Nothing, and New starts
' them at "", or at "Off" for DisplayJamCode.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' パネルカスタマイズ
    ''' </summary>
    Public Class CPanel
        'プロパティ項目一覧
        '
        'Group: Reset
        '   システムオート・リセットタイマー設定(m)    SystemAutoReset     0 - 1440(min)
        '   オート・リセットタイマー設定(s)    	   AutoReset 10 - 900(sec)
        '   ADFリセット    						       AdfReset "On"/"Off"<-COMMON_ON/COMMON_OFF
        '   継続ジョブリセット          			   NextJobReset
        '   利用者確認画面オートクリア設定　 	       AutoClearByUser "On"/"Off"<-COMMON_ON/COMMON_OFF
        '
        'Group: Initial
        '   設定モード切替モード初期表示指定        InitialMode     ProgramMode(0)/AdminMode(1)
        '
        'Group: ScanMode
        '   スキャンモード初期表示指定              ScanDisplay     "OneTouchDisplay"/"LastDisplay"
        '
        'Group: FAXMode
        '   Faxモード初期表示指定                   FaxDisplay    "OneTouchDisplay"/"LastDisplay"
        '
        'Group: JobList
        '   表示切替指定　     			       　　　　JobDisplay    "JobList"/"DetailJobList"
        '
        'Group: CopyPriority
        '   コピー優先設定                          CopyDisplay  "BasicPriority"/"CopyPriority"
        '
        'Group: Language
        '   オペレーションパネルの言語               Language    ISO_639に定められた"言語コード"を指定
        '
        'Group: Unit
        '   単位設定                                Unit     "Metric"/"Inch"/"InchFraction"
        '
        'Group: JamCodeDisplay
        '   ジャムコード表示設定                    DisplayJamCode     "On"/"Off"<-COMMON_ON/COMMON_OFF


        Public Const Unit_Metric As String = "Metric"
        ''' <summary>
        ''' The setter for Unit stores any string without checking it against these names. Equals
        ''' compares Unit with ordinal, case-sensitive string equality, so "inch" and "Inch" count
        ''' as different.
        ''' </summary>
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"


        ''' <summary>
        ''' New uses COMMON_OFF as the default for DisplayJamCode, the only string setting that does
        ''' not start empty.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Like the other parameter-object fields, this is created in New and cloned in Copy. The
        ''' setter accepts Nothing, after which Copy and Equals on this instance throw
        ''' NullReferenceException when they call into it.
        ''' </summary>
        Private mySystemAutoReset As CSystemAutoReset
        ''' <summary>
        ''' システムオート・リセットタイマー設定
        ''' </summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return CType(mySystemAutoReset, CSystemAutoReset)
            End Get
            Set(ByVal Value As CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property

        Private myAutoReset As CAutoReset
        ''' <summary>
        ''' オート・リセットタイマー設定
        ''' </summary>
        Public Property AutoReset() As CAutoReset
            Get
                Return CType(myAutoReset, CAutoReset)
            End Get
            Set(ByVal Value As CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        ''' <summary>
        ''' Compared by exact string in Equals, so "" and "Off" are different settings here; no
        ''' Boolean view treats them alike.
        ''' </summary>
        Private myAdfReset As String
        ''' <summary>
        ''' ADFリセット
        ''' </summary>
        Public Property AdfReset() As String
            Get
                Return CStr(myAdfReset)
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property

        Private myNextJobReset As CNextJobReset
        ''' <summary>
        ''' 継続ジョブリセット
        ''' </summary>
        Public Property NextJobReset() As CNextJobReset
            Get
                Return CType(myNextJobReset, CNextJobReset)
            End Get
            Set(ByVal Value As CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        Private myAutoClearByUser As String
        ''' <summary>
        ''' 利用者確認画面オートクリア設定
        ''' </summary>
        Public Property AutoClearByUser() As String
            Get
                Return CStr(myAutoClearByUser)
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        Private myInitialMode As CInitialMode
        ''' <summary>
        ''' 設定モード切替モード初期表示指定
        ''' </summary>
        Public Property InitialMode() As CInitialMode
            Get
                Return CType(myInitialMode, CInitialMode)
            End Get
            Set(ByVal Value As CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        Private myScanDisplay As CScanDisplay
        ''' <summary>
        ''' スキャンモード初期表示指定
        ''' </summary>
        Public Property ScanDisplay() As CScanDisplay
            Get
                Return CType(myScanDisplay, CScanDisplay)
            End Get
            Set(ByVal Value As CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        Private myFaxDisplay As CFaxDisplay
        ''' <summary>
        ''' Faxモード初期表示指定
        ''' </summary>
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return CType(myFaxDisplay, CFaxDisplay)
            End Get
            Set(ByVal Value As CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        Private myJobDisplay As String
        ''' <summary>
        ''' 表示切替指定
        ''' </summary>
        Public Property JobDisplay() As String
            Get
                Return CStr(myJobDisplay)
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        Private myCopyDisplay As String
        ''' <summary>
        ''' コピー優先設定
        ''' </summary>
        Public Property CopyDisplay() As String
            Get
                Return CStr(myCopyDisplay)
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        Private myLanguage As String
        ''' <summary>
        ''' オペレーションパネルの言語
        ''' </summary>
        Public Property Language() As String
            Get
                Return CStr(myLanguage)
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Private myUnit As String
        ''' <summary>
        ''' 単位設定
        ''' </summary>
        Public Property Unit() As String
            Get
                Return CStr(myUnit)
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property

        Private myDisplayJamCode As String
        ''' <summary>
        ''' ジャムコード表示設定
        ''' </summary>
        Public Property DisplayJamCode() As String
            Get
                Return CStr(myDisplayJamCode)
            End Get
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
        End Property


        ''' <summary>
        ''' Gives every field a value before use. Parameter objects are freshly constructed, and the
        ''' strings are "" except DisplayJamCode, which starts at COMMON_OFF.
        ''' </summary>
        Public Sub New()

            '全てのプロパティを初期化する。

            'Group: Reset
            mySystemAutoReset = New CSystemAutoReset
            myAutoReset = New CAutoReset
            myAdfReset = ""
            myNextJobReset = New CNextJobReset
            myAutoClearByUser = ""

            'Group: Initial
            myInitialMode = New CInitialMode

            'Group: ScanMode
            myScanDisplay = New CScanDisplay

            'Group: FAXMode
            myFaxDisplay = New CFaxDisplay

            'Group: JobList
            myJobDisplay = ""

            'Group: CopyPriority
            myCopyDisplay = ""

            'Group: Language
            myLanguage = ""

            'Group: Unit
            myUnit = ""

            'Group: JamCodeDisplay
            myDisplayJamCode = COMMON_OFF

        End Sub

        ''' <summary>
        ''' Calls Copy on each parameter object instead of assigning the reference, and assigns
        ''' strings directly because .NET strings are immutable. A parameter object set to Nothing
        ''' on this instance makes its Copy call throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPanel
            Dim newInfo As New CPanel

            With newInfo

                'Group: Reset
                .SystemAutoReset = SystemAutoReset.Copy()
                .AutoReset = AutoReset.Copy()
                .AdfReset = AdfReset
                .NextJobReset = NextJobReset.Copy()
                .AutoClearByUser = AutoClearByUser

                'Group: Initial
                .InitialMode = InitialMode.Copy()

                'Group: ScanMode
                .ScanDisplay = ScanDisplay.Copy()

                'Group: FAXMode
                .FaxDisplay = FaxDisplay.Copy()

                'Group: JobList
                .JobDisplay = JobDisplay

                'Group: CopyPriority
                .CopyDisplay = CopyDisplay

                'Group: Language
                .Language = Language

                'Group: Unit
                .Unit = Unit

                'Group: JamCodeDisplay
                .DisplayJamCode = DisplayJamCode

            End With

            Return newInfo
        End Function


        ''' <summary>
        ''' Equalsメソッドオーバーロード
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean

            ' objInfo must not be Nothing. Parameter objects are compared through their own
            ' Equals, and strings through String.Equals, which is ordinal and case-sensitive. A
            ' Nothing string on objInfo makes that check return False instead of throwing.
            With objInfo

                'システムオート・リセットタイマー設定
                If SystemAutoReset.Equals(.SystemAutoReset) = False Then
                    Return False
                End If

                'オート・リセットタイマー設定
                If AutoReset.Equals(.AutoReset) = False Then
                    Return False
                End If

                'ADFリセット
                If AdfReset.Equals(.AdfReset) = False Then
                    Return False
                End If

                '継続ジョブリセット
                If NextJobReset.Equals(.NextJobReset) = False Then
                    Return False
                End If

                '利用者確認画面オートクリア設定
                If Not AutoClearByUser.Equals(.AutoClearByUser) Then
                    Return False
                End If

                '設定モード切替モード初期表示指定
                If InitialMode.Equals(.InitialMode) = False Then
                    Return False
                End If

                'スキャンモード初期表示指定
                If ScanDisplay.Equals(.ScanDisplay) = False Then
                    Return False
                End If

                'FAXモード初期表示指定
                If FaxDisplay.Equals(.FaxDisplay) = False Then
                    Return False
                End If

                '表示切替指定
                If Not JobDisplay.Equals(.JobDisplay) Then
                    Return False
                End If

                'コピー優先設定
                If Not CopyDisplay.Equals(.CopyDisplay) Then
                    Return False
                End If

                'オペレーションパネルの言語
                If Not Language.Equals(.Language) Then
                    Return False
                End If

                '単位設定
                If Not Unit.Equals(.Unit) Then
                    Return False
                End If

                'ジャムコード表示設定
                If Not DisplayJamCode.Equals(.DisplayJamCode) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
