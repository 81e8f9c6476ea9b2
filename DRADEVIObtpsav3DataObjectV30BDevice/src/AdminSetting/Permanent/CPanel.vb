' Keeps the operation-panel settings as a serializable object: six nested setting objects and six
' strings, all non-Nothing at construction, plus three string constants that name unit values.
' Copy builds a new CPanel, sending nested objects through their own Copy and assigning strings
' directly. Equals walks the same twelve members in the same order and returns False at the first
' mismatch. Both methods must follow the property list, because a member left out of either stays
' at its default in copies or is ignored in comparisons.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Constants are not written by XmlSerializer, so only the twelve read/write properties appear
    ''' in the serialized panel.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CPanel

        ''' <summary>
        ''' システムオートリセットまでの時間[CSystemAutoReset]を返します。
        ''' </summary>
        ''' <value>システムオートリセットまでの時間[CSystemAutoReset[]]</value>
        ''' <returns>システムオートリセットまでの時間[CSystemAutoReset[]]</returns>
        ''' <remarks></remarks>
        Private mySystemAutoReset As New Parameter.CSystemAutoReset
        ''' <summary>
        ''' The backing field is created with New, so this is non-Nothing unless a caller assigns
        ''' Nothing. Copy and Equals call methods on it without a check, as they do for every member
        ''' of this class.
        ''' </summary>
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            Set(ByVal value As Parameter.CSystemAutoReset)
                Me.mySystemAutoReset = value
            End Set
            Get
                Return Me.mySystemAutoReset
            End Get
        End Property

        ''' <summary>
        ''' オートリセット[CAutoReset]を返します。
        ''' </summary>
        ''' <value>オートリセット[CAutoReset]</value>
        ''' <returns>オートリセット[CAutoReset]</returns>
        ''' <remarks></remarks>
        Private myAutoReset As New Parameter.CAutoReset
        Public Property AutoReset() As Parameter.CAutoReset
            Set(ByVal value As Parameter.CAutoReset)
                Me.myAutoReset = value
            End Set
            Get
                Return Me.myAutoReset
            End Get
        End Property

        ''' <summary>
        ''' ADFリセット設定を取得または設定します。
        ''' </summary>
        ''' <value>ADFリセット設定[String]</value>
        ''' <returns>ADFリセット設定[String]</returns>
        ''' <remarks></remarks>
        Private myAdfReset As String = ""
        ''' <summary>
        ''' A plain string that this class does not check. Equals compares it ordinally, so a change
        ''' in case alone counts as a different setting.
        ''' </summary>
        Public Property AdfReset() As String
            Get
                Return Me.myAdfReset
            End Get
            Set(ByVal value As String)
                Me.myAdfReset = value
            End Set
        End Property

        ''' <summary>
        ''' ネクストジョブ設定を返します。
        ''' </summary>
        ''' <value>NextJobReset[CNextJobReset]</value>
        ''' <returns>NextJobReset[CNextJobReset]</returns>
        ''' <remarks></remarks>
        Private myNextJobReset As New Parameter.CNextJobReset
        ''' <summary>
        ''' Nested object: Copy sends it through CNextJobReset's own Copy, and Equals defers to
        ''' CNextJobReset's own Equals.
        ''' </summary>
        Public Property NextJobReset() As Parameter.CNextJobReset
            Set(ByVal value As Parameter.CNextJobReset)
                myNextJobReset = value
            End Set
            Get
                Return myNextJobReset
            End Get
        End Property

        ''' <summary>
        ''' ユーザーによる自動解除設定を取得または設定します。
        ''' </summary>
        ''' <value>ユーザーによる自動解除設定[String]</value>
        ''' <returns>ユーザーによる自動解除設定[String]</returns>
        ''' <remarks></remarks>
        Private myAutoClearByUser As String = ""
        Public Property AutoClearByUser() As String
            Get
                Return Me.myAutoClearByUser
            End Get
            Set(ByVal value As String)
                Me.myAutoClearByUser = value
            End Set
        End Property

        ''' <summary>
        ''' 初期モード設定を要素を返します。
        ''' </summary>
        ''' <value>初期モード設定を要素[String]</value>
        ''' <returns>初期モード設定を要素[String]</returns>
        ''' <remarks></remarks>
        Private myInitialMode As New Parameter.CInitialMode
        ''' <summary>
        ''' Despite the String type mentioned in its comment, this holds a CInitialMode object. It
        ''' is therefore copied with Copy and compared with that class's Equals, not with
        ''' String.Equals.
        ''' </summary>
        Public Property InitialMode() As Parameter.CInitialMode
            Set(ByVal value As Parameter.CInitialMode)
                Me.myInitialMode = value
            End Set
            Get
                Return Me.myInitialMode
            End Get
        End Property

        ''' <summary>
        ''' スキャン画一覧の初期表示設定を要素を返します。
        ''' </summary>
        ''' <value> スキャン画一覧の初期表示設定を要素[String]</value>
        ''' <returns> スキャン画一覧の初期表示設定を要素[String]</returns>
        ''' <remarks></remarks>
        Private myScanDisplay As New Parameter.CScanDisplay
        Public Property ScanDisplay() As Parameter.CScanDisplay
            Set(ByVal value As Parameter.CScanDisplay)
                Me.myScanDisplay = value
            End Set
            Get
                Return Me.myScanDisplay
            End Get
        End Property

        ''' <summary>
        ''' ファックス画一覧の初期表示設定を要素を返します。
        ''' </summary>
        ''' <value>ファックス画一覧の初期表示設定を要素[String]</value>
        ''' <returns>ファックス画一覧の初期表示設定を要素[String]</returns>
        ''' <remarks></remarks>
        Private myFaxDisplay As New Parameter.CFaxDisplay
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            Set(ByVal value As Parameter.CFaxDisplay)
                Me.myFaxDisplay = value
            End Set
            Get
                Return Me.myFaxDisplay
            End Get
        End Property

        ''' <summary>
        ''' ジョブ画一覧の初期表示設定を要素を返します。
        ''' </summary>
        ''' <value>ジョブ画一覧の初期表示設定を要素[String]</value>
        ''' <returns>ジョブ画一覧の初期表示設定を要素[String]</returns>
        ''' <remarks></remarks>
        Private myJobDisplay As String = ""
        ''' <summary>
        ''' JobDisplay is a plain string, while ScanDisplay and FaxDisplay hold nested objects. That
        ''' is why Copy assigns it directly and Equals compares it with String.Equals.
        ''' </summary>
        Public Property JobDisplay() As String
            Set(ByVal value As String)
                Me.myJobDisplay = value
            End Set
            Get
                Return Me.myJobDisplay
            End Get
        End Property

        ''' <summary>
        ''' コピー動作時のへールグループの表示設定を要素を返します。
        ''' </summary>
        ''' <value> コピー動作時のへールグループの表示設定を要素[String]</value>
        ''' <returns> コピー動作時のへールグループの表示設定を要素[String]</returns>
        ''' <remarks></remarks>
        Private myCopyDisplay As String = ""
        ''' <summary>
        ''' Like JobDisplay, a free-form string copied by assignment and compared ordinally.
        ''' </summary>
        Public Property CopyDisplay() As String
            Set(ByVal value As String)
                Me.myCopyDisplay = value
            End Set
            Get
                Return Me.myCopyDisplay
            End Get
        End Property

        ''' <summary>
        ''' 表示言語を取得または設定します
        ''' </summary>
        ''' <value>表示言語[String]</value>
        ''' <returns>表示言語[String]</returns>
        ''' <remarks></remarks>
        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' 単位表示を取得または設定します
        ''' </summary>
        ''' <value>単位表示[String]</value>
        ''' <returns>単位表示[String]</returns>
        ''' <remarks></remarks>
        Private myUnit As String = ""
        ''' <summary>
        ''' Unit accepts any string. The three constants below name "Metric", "Inch" and
        ''' "InchFraction", but nothing here checks that Unit holds one of them. Because Equals
        ''' compares ordinally, a panel with "inch" and one with "Inch" are not equal.
        ''' </summary>
        Public Property Unit() As String
            Get
                Return Me.myUnit
            End Get
            Set(ByVal value As String)
                Me.myUnit = value
            End Set
        End Property

        ''' <summary>
        ''' メートル
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Unit_Metric As String = "Metric"

        ''' <summary>
        ''' インチ
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Unit_Inch As String = "Inch"

        ''' <summary>
        ''' インチ分数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub

        ''' <summary>
        ''' CPanel情報をコピーします
        ''' </summary>
        ''' <returns>CPanel情報[CPanel]</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPanel

            ' Starts from a fresh CPanel whose members are all defaults, then overwrites each one.
            ' If any nested member was set to Nothing, its Copy call throws before a copy is
            ' returned.
            Dim objInfo_new As New CPanel

            With objInfo_new
                ' Nested members are copied through their own Copy. String members further down
                ' are assigned directly, because strings are immutable.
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

            Return objInfo_new
        End Function

        ''' <summary>
        ''' CPanelクラスの値を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean

            With objInfo
                ' objInfo must not be Nothing. Each check runs only when all earlier ones matched.
                ' For example, when AutoReset differs, Language and Unit are never read. This
                ' method does not override Object.Equals.
                If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then
                    Return False
                End If

                If Me.AutoReset.Equals(.AutoReset) = False Then
                    Return False
                End If

                ' For string members, String.Equals is ordinal and case-sensitive. Nothing on this
                ' side throws NullReferenceException, while Nothing only on objInfo's side returns
                ' False.
                If Me.AdfReset.Equals(.AdfReset) = False Then
                    Return False
                End If

                If Me.NextJobReset.Equals(.NextJobReset) = False Then
                    Return False
                End If

                If Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then
                    Return False
                End If

                ' Nested members are judged by their own Equals, so what counts as equal for
                ' InitialMode, ScanDisplay and FaxDisplay is set by those classes.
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

                ' Unit is compared last. Two panels that differ only in Unit spelling or case
                ' therefore reach this line before returning False.
                If Me.Unit.Equals(.Unit) = False Then
                    Return False
                End If
            End With
            ' True only after all twelve members matched. A fresh Copy of a panel compares equal
            ' to it as long as each nested class's Copy and Equals agree with each other.
            Return True
        End Function

    End Class
End Namespace
