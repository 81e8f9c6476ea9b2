' Holds control-panel settings as six nested setting objects and six strings. One of the strings
' is the measurement unit, whose expected spellings are published as constants. Copy fills a fresh
' instance, calling each nested object's own Copy and assigning the strings directly. Equals
' checks the same twelve properties in the same order and stops at the first mismatch. Every field
' starts non-Nothing, and both methods need that because they call methods on each value without a
' check. A new setting must be added to Copy and Equals alike.
Namespace AdminSetting.Permanent
''' <summary>
''' CPanelの概要の説明です
''' </summary>
Public Class CPanel
#Region "Member"

    ''' <summary>システム自動リセット設定</summary>
    Private mySystemAutoReset As New Parameter.CSystemAutoReset

    ''' <summary>自動リセット機能</summary>
    Private myAutoReset As New Parameter.CAutoReset

    ''' <summary>ADFリセット</summary>
    Private myAdfReset As String = ""

    ''' <summary>ネクストジョブリセット機能 </summary>
    Private myNextJobReset As New Parameter.CNextJobReset

    ''' <summary>一時保存（予約）ジョブの自動実行</summary>
    Private myAutoClearByUser As String = ""

    ''' <summary>初期モード</summary>
    Private myInitialMode As New Parameter.CInitialMode

    ''' <summary>スキャン時のデフォルト表示</summary>
    Private myScanDisplay As New Parameter.CScanDisplay

    ''' <summary>FAX時のデフォルト表示 </summary>
    Private myFaxDisplay As New Parameter.CFaxDisplay

    ''' <summary>ジョブ終了後のでデフォルト表示</summary>
    Private myJobDisplay As String = ""

    ''' <summary>コピー時のジョブ終了後のデフォルト表示</summary>
    Private myCopyDisplay As String = ""

    ''' <summary>本体操作部で選択可能な言語</summary>
    Private myLanguage As String = ""

    ''' <summary>単位設定</summary>
    Private myUnit As String = ""

    ''' <summary>単位 : メートル法(t/cm/t/mm/kg)</summary>
    Public Const Unit_Metric As String = "Metric"

    ''' <summary>単位 : インチ法( 1/10inch/1/10Ib)</summary>
    Public Const Unit_Inch As String = "Inch"

    ''' <summary>単位 : インチ法( 1/16inch/1/10Ib)</summary>
    Public Const Unit_InchFraction As String = "InchFraction"

#End Region

#Region "Property"

    ''' <summary>システム自動リセット設定</summary>
    Public Property SystemAutoReset() As Parameter.CSystemAutoReset
        Get
            Return mySystemAutoReset
        End Get
        Set(ByVal Value As Parameter.CSystemAutoReset)
            ' This setter and every other object-typed setter below store the caller's reference
            ' directly. The value must not be Nothing, since Copy and Equals call methods on every
            ' nested setting.
            mySystemAutoReset = Value
        End Set
    End Property

    ''' <summary>自動リセット機能</summary>
    Public Property AutoReset() As Parameter.CAutoReset
        Get
            Return myAutoReset
        End Get
        Set(ByVal Value As Parameter.CAutoReset)
            myAutoReset = Value
        End Set
    End Property

    ''' <summary>ADFリセット</summary>
    Public Property AdfReset() As String
        Get
            Return myAdfReset
        End Get
        Set(ByVal Value As String)
            myAdfReset = Value
        End Set
    End Property

    ''' <summary>ネクストジョブリセット機能 </summary>
    Public Property NextJobReset() As Parameter.CNextJobReset
        Get
            Return myNextJobReset
        End Get
        Set(ByVal Value As Parameter.CNextJobReset)
            myNextJobReset = Value
        End Set
    End Property

    ''' <summary>一時保存（予約）ジョブの自動実行</summary>
    Public Property AutoClearByUser() As String
        Get
            Return myAutoClearByUser
        End Get
        Set(ByVal Value As String)
            myAutoClearByUser = Value
        End Set
    End Property

    ''' <summary>初期モード</summary>
    Public Property InitialMode() As Parameter.CInitialMode
        Get
            Return myInitialMode
        End Get
        Set(ByVal Value As Parameter.CInitialMode)
            myInitialMode = Value
        End Set
    End Property

    ''' <summary>スキャン時のデフォルト表示</summary>
    Public Property ScanDisplay() As Parameter.CScanDisplay
        Get
            Return myScanDisplay
        End Get
        Set(ByVal Value As Parameter.CScanDisplay)
            myScanDisplay = Value
        End Set
    End Property

    ''' <summary>FAX時のデフォルト表示 </summary>
    Public Property FaxDisplay() As Parameter.CFaxDisplay
        Get
            Return myFaxDisplay
        End Get
        Set(ByVal Value As Parameter.CFaxDisplay)
            myFaxDisplay = Value
        End Set
    End Property

    ''' <summary>ジョブ終了後のでデフォルト表示</summary>
    Public Property JobDisplay() As String
        Get
            Return myJobDisplay
        End Get
        Set(ByVal Value As String)
            myJobDisplay = Value
        End Set
    End Property

    ''' <summary>コピー時のジョブ終了後のデフォルト表示</summary>
    Public Property CopyDisplay() As String
        Get
            Return myCopyDisplay
        End Get
        Set(ByVal Value As String)
            myCopyDisplay = Value
        End Set
    End Property

    ''' <summary>本体操作部で選択可能な言語</summary>
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal Value As String)
            myLanguage = Value
        End Set
    End Property

    ''' <summary>単位設定</summary>
    Public Property Unit() As String
        Get
            Return myUnit
        End Get
        Set(ByVal Value As String)
            ' The value is not checked against Unit_Metric, Unit_Inch or Unit_InchFraction, so any
            ' text is stored. A new instance holds "", which matches none of the three.
            myUnit = Value
        End Set
    End Property
#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CPanelオブジェクト</returns>
    Public Function Copy() As CPanel
        ' All twelve properties are assigned below, so nothing from the fresh instance's initial
        ' values reaches the clone.
        Dim objInfo As New CPanel
        With objInfo
            ' Nested settings are taken from their own Copy instead of sharing this instance's
            ' references. String settings are assigned directly, which is enough because .NET
            ' strings cannot be changed in place.
            .SystemAutoReset = Me.SystemAutoReset.Copy
            .AutoReset = Me.AutoReset.Copy
            .AdfReset = Me.AdfReset
            .NextJobReset = Me.NextJobReset.Copy
            .AutoClearByUser = Me.AutoClearByUser
            .InitialMode = Me.InitialMode.Copy
            .ScanDisplay = Me.ScanDisplay.Copy
            .FaxDisplay = Me.FaxDisplay.Copy
            .JobDisplay = Me.JobDisplay
            .CopyDisplay = Me.CopyDisplay
            .Language = Me.Language
            .Unit = Me.Unit
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCPanelオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CPanel) As Boolean
        ' objInfo must not be Nothing. The checks follow the Copy order and return at the first
        ' difference, so later properties are not read once one differs.
        With objInfo
            ' Nested comparisons defer to each type's own Equals, so those types define what
            ' counts as a match.
            If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then
                Return False
            End If
            If Me.AutoReset.Equals(.AutoReset) = False Then
                Return False
            End If
            ' This is an ordinal, case-sensitive comparison of the raw text. This instance's value
            ' must be non-Nothing, which the "" initialiser keeps true unless a caller assigns
            ' Nothing.
            If Me.AdfReset.Equals(.AdfReset) = False Then
                Return False
            End If
            If Me.NextJobReset.Equals(.NextJobReset) = False Then
                Return False
            End If
            If Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then
                Return False
            End If
            If Me.InitialMode.Equals(.InitialMode) = False Then
                Return False
            End If
            If Me.ScanDisplay.Equals(.ScanDisplay) = False Then
                Return False
            End If
            If Me.FaxDisplay.Equals(.FaxDisplay) = False Then
                Return False
            End If
            If Me.JobDisplay.Equals(.JobDisplay) = False Then
                Return False
            End If
            If Me.CopyDisplay.Equals(.CopyDisplay) = False Then
                Return False
            End If
            If Me.Language.Equals(.Language) = False Then
                Return False
            End If
            ' Case counts here: a Unit of "metric" does not equal one of "Metric", the Unit_Metric
            ' spelling.
            If Me.Unit.Equals(.Unit) = False Then
                Return False
            End If
        End With
        ' Reached only when all six nested settings and all six strings matched.
        Return True
    End Function
#End Region

End Class
End Namespace
