' Describes Windows networking settings: workgroup, host and comment text, nested scan, print,
' WINS and SMB server objects, and two switches. The switches use different encodings.
' DirectHosting stores "On"/"Off", read through IsEnableDirectHosting. Enable stores
' "True"/"False", read through IsEnable with CBool and CStr. Copy and Equals both cover all nine
' properties, cloning nested objects through their own Copy and comparing them through their own
' Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Windowsネットワーク設定情報クラス
    ''' </summary>
    <XmlType("WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region "Constants Declaration"
        ''' <summary>
        ''' Used only by DirectHosting and its Boolean view. Enable keeps the "True"/"False" form
        ''' instead.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region "Properties Declaration"

        ''' <summary>
        ''' WorkGroup プロパティ
        ''' </summary>
        ''' <value>WorkGroupの名称</value>
        ''' <returns>WorkGroupの名称</returns>
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal value As String)
                myWorkGroup = value
            End Set
        End Property
        ''' <summary>
        ''' Empty by default; like Host and Comment, it is free text with no validation here.
        ''' </summary>
        Private myWorkGroup As String = ""

        ''' <summary>
        ''' Host プロパティ
        ''' </summary>
        ''' <value>Hostの名称</value>
        ''' <returns>Hostの名称</returns>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property
        Private myHost As String = ""

        ''' <summary>
        ''' Comment プロパティ
        ''' </summary>
        ''' <value>Hostのコメント</value>
        ''' <returns>Hostのコメント</returns>
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal value As String)
                myComment = value
            End Set
        End Property
        Private myComment As String = ""

        ''' <summary>
        ''' ScanFunction プロパティ
        ''' </summary>
        ''' <value>Scan(Distributed/Vista)</value>
        ''' <returns>Scan(Distributed/Vista)</returns>
        Public Property ScanFunction() As CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanFunction)
                myScanFunction = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into it straight away. Setting it
        ''' to Nothing makes both raise NullReferenceException.
        ''' </summary>
        Private myScanFunction As New CScanFunction


        ''' <summary>
        ''' PrintFunction プロパティ
        ''' </summary>
        ''' <value>Print(Print/WebDAV/Discover)</value>
        ''' <returns>Print(Print/WebDAV/Discover)</returns>
        Public Property PrintFunction() As CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal value As CPrintFunction)
                myPrintFunction = value
            End Set
        End Property
        ''' <summary>
        ''' Eagerly created for the same reason as ScanFunction.
        ''' </summary>
        Private myPrintFunction As New CPrintFunction

        ''' <summary>
        ''' Wins プロパティ
        ''' </summary>
        ''' <value>Wins</value>
        ''' <returns>Wins</returns>
        Public Property Wins() As CWins
            Get
                Return myWins
            End Get
            Set(ByVal value As CWins)
                myWins = value
            End Set
        End Property
        ''' <summary>
        ''' Also created up front; Copy and Equals call into it unconditionally.
        ''' </summary>
        Private myWins As New CWins

        ''' <summary>
        ''' Enable プロパティ
        ''' </summary>
        ''' <value>SMBサーバの有効無効(Defalutは無効"False")</value>
        ''' <returns>SMBサーバの有効無効</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Initialised from the Boolean False, which VB converts implicitly to the text "False".
        ''' The field stays in the "True"/"False" form that IsEnable parses, not the "On"/"Off" form
        ''' used by DirectHosting.
        ''' </summary>
        Private myEnable As String = False



        ''' <summary>
        ''' SmbServerSetting プロパティ
        ''' </summary>
        ''' <value>SMBサーバ設定</value>
        ''' <returns>SMBサーバ設定</returns>
        Public Property SmbServerSetting() As CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal value As CSmbServerSetting)
                mySmbServerSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly like the other nested settings, so Copy and Equals never meet Nothing on
        ''' a new instance.
        ''' </summary>
        Private mySmbServerSetting As New CSmbServerSetting

        ''' <summary>
        ''' DirectHosting プロパティ
        ''' </summary>
        ''' <value>DirectHostingの有効無効 (Defalutは無効 "Off")</value>
        ''' <returns>DirectHostingの有効無効</returns>
        ''' <remarks>XML属性:有効無効</remarks>
        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
        End Property
        ''' <summary>DirectHosting有効・無効の設定の値(デフォルトは無効(off))</summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF

#End Region

#Region "Method"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CWindowsNetwork
            ' Strings are assigned directly, which is enough because strings are immutable. The
            ' four nested objects go through their own Copy. The order of assignments does not
            ' matter, since each one is independent.
            Dim objInfo As New CWindowsNetwork
            With objInfo
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                .ScanFunction = ScanFunction.Copy
                .PrintFunction = PrintFunction.Copy
                .Wins = Wins.Copy
                .SmbServerSetting = SmbServerSetting.Copy
                .DirectHosting = DirectHosting
                .Enable = Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' Checks the properties in order and returns False at the first difference. Strings
            ' compare ordinally and case-sensitively, so Enable values "True" and "true" differ
            ' here. objInfo and all of this instance's properties must be non-Nothing.
            With objInfo
                ' WorkGroup
                If (Me.WorkGroup.Equals(.WorkGroup) = False) Then
                    Return False
                End If
                ' Host
                If (Me.Host.Equals(.Host) = False) Then
                    Return False
                End If
                ' Comment
                If (Me.Comment.Equals(.Comment) = False) Then
                    Return False
                End If
                ' ScanFunction
                If (Me.ScanFunction.Equals(.ScanFunction) = False) Then
                    Return False
                End If
                ' PrintFunction
                If (Me.PrintFunction.Equals(.PrintFunction) = False) Then
                    Return False
                End If
                ' Wins
                If (Me.Wins.Equals(.Wins) = False) Then
                    Return False
                End If
                ' SmbServerSetting
                If (Me.SmbServerSetting.Equals(.SmbServerSetting) = False) Then
                    Return False
                End If
                ' Enable
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                ' DirectHosting
                If (Me.DirectHosting.Equals(.DirectHosting) = False) Then
                    Return False
                End If
            End With

            ' Reached only when all nine properties match.
            Return True
        End Function

#End Region

#Region "Property IsEnableDirectHosting"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <remarks>DirectHosting用</remarks>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only exactly "Off" reads as False; any other text, including Nothing or "",
                ' reads as True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Normalises the field to exactly "On" or "Off".
                If value = True Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsEnable"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text, so "True" gives True and "False" gives False. Text
                ' such as "On" cannot be converted and raises InvalidCastException, so Enable must
                ' keep the "True"/"False" form.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", the same form as the default and
                ' what the getter expects.
                myEnable = CStr(value)
            End Set
        End Property
#End Region

    End Class
End Namespace
