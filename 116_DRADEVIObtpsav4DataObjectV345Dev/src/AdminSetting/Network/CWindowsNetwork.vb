' Describes the Windows network settings: workgroup, host name and comment texts, three child
' setting objects for scan, print and WINS, and an On/Off text for direct hosting. Copy clones the
' children through their own Copy and copies the texts and the IsEnable flag. Equals compares the
' same members in the same order and stops at the first difference. Two Boolean properties are
' excluded from XML. IsEnableDirectHosting is a view over the DirectHosting text, while IsEnable
' has its own field that nothing else in the class reads or writes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    '''Windowsネットワーク設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("WindowsNetwork")> _
    Public Class CWindowsNetwork
        ''' <summary>
        ''' These are the only two texts IsEnableDirectHosting writes into DirectHosting.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>
        ''' ワークグループ名
        ''' </summary>
        Public Property WorkGroup() As String
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
            Get
                Return myWorkGroup
            End Get
        End Property
        ''' <summary>
        ''' Text fields start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on them for a new instance.
        ''' </summary>
        Private myWorkGroup As String = ""

        ''' <summary>
        ''' PC名
        ''' </summary>
        Public Property Host() As String
            Set(ByVal Value As String)
                myHost = Value
            End Set
            Get
                Return myHost
            End Get
        End Property
        Private myHost As String = ""

        ''' <summary>
        ''' コメント
        ''' </summary>
        Public Property Comment() As String
            Set(ByVal Value As String)
                myComment = Value
            End Set
            Get
                Return myComment
            End Get
        End Property
        Private myComment As String = ""

        ''' <summary>
        ''' スキャン機能 設定
        ''' </summary>
        Public Property ScanFunction() As CScanFunction
            Set(ByVal Value As CScanFunction)
                myScanFunction = Value
            End Set
            Get
                Return myScanFunction
            End Get
        End Property
        ''' <summary>
        ''' The children are created eagerly so Copy and Equals can call into them on a new instance
        ''' without a null check.
        ''' </summary>
        Private myScanFunction As CScanFunction = New CScanFunction

        ''' <summary>
        ''' プリント機能 設定
        ''' </summary>
        Public Property PrintFunction() As CPrintFunction
            Set(ByVal Value As CPrintFunction)
                myPrintFunction = Value
            End Set
            Get
                Return myPrintFunction
            End Get
        End Property
        Private myPrintFunction As CPrintFunction = New CPrintFunction

        ''' <summary>
        ''' WINS機能 設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Wins() As CWins
            Set(ByVal Value As CWins)
                myWins = Value
            End Set
            Get
                Return myWins
            End Get
        End Property
        Private myWins As CWins = New CWins

        ''' <summary>
        ''' ダイレクトホスティング 設定
        ''' </summary>
        Public Property DirectHosting() As String
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
            Get
                Return myDirectHosting
            End Get
        End Property
        ''' <summary>
        ''' Direct hosting starts as "Off", so IsEnableDirectHosting reads False until the value is
        ''' changed.
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            'XMLから取得した情報が設定されます。　初期値が記載されていないので、仮で「""」としておきます。
            'ワークグループ名
            'PC名
            'コメント
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            ' The new instance starts with its defaults, and each assignment below replaces one of
            ' them.
            Dim objNew As CWindowsNetwork = New CWindowsNetwork
            With objNew
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy
                .PrintFunction = Me.PrintFunction.Copy
                .Wins = Me.Wins.Copy
                .DirectHosting = Me.DirectHosting
                ' IsEnable is carried over even though XmlIgnore keeps it out of serialized
                ' output. An in-memory copy therefore keeps the flag, whereas a serialize and
                ' deserialize round trip resets it to False.
                .IsEnable = Me.IsEnable
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' objInfo must not be Nothing. Text members are compared ordinally and
            ' case-sensitively, while IsEnable is compared as a Boolean after conversion from its
            ' text field.
            With objInfo
                If Me.WorkGroup.Equals(.WorkGroup) = False Then
                    Return False
                End If
                If Me.Host.Equals(.Host) = False Then
                    Return False
                End If
                If Me.Comment.Equals(.Comment) = False Then
                    Return False
                End If
                If Me.ScanFunction.Equals(.ScanFunction) = False Then
                    Return False
                End If
                If Me.PrintFunction.Equals(.PrintFunction) = False Then
                    Return False
                End If
                If Me.Wins.Equals(.Wins) = False Then
                    Return False
                End If
                If Me.DirectHosting.Equals(.DirectHosting) = False Then
                    Return False
                End If
                If Me.IsEnable <> .IsEnable Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Set(ByVal Value As Boolean)
                ' Writes exactly "On" for True and exactly "Off" for False.
                If Value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
            Get
                ' Only the exact text "Off" reads as False. "On", "off" or an empty string all
                ' read as True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' The Boolean is stored in a String field, so Visual Basic converts it to "True"
                ' or "False". The getter converts that text back to a Boolean.
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>
        ''' The Boolean literal False is converted to the text "False" at initialization, so
        ''' IsEnable starts as False.
        ''' </summary>
        Private myEnable As String = False

    End Class
End Namespace
