' Represents a single WINS server entry as three strings (index, priority label and IP address),
' with Server as the XML type name. Copy produces a new instance holding the same three strings.
' The typed Equals checks Index, then Priority, then IpAddress with ordinal, case-sensitive
' comparison and returns False at the first mismatch. The values are stored as given without
' validation, so an out-of-range Index or an unknown Priority is accepted.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' WINSサーバークラス
    ''' </summary>
    ''' <remarks>パース時はPriorityは必ずPrimaryがSecondaryより先にくる</remarks>
    <XmlTypeAttribute(TypeName:="Server")> _
    Public Class CWinsServer

        ''' <summary>
        ''' The fields default to empty strings so that Equals works on a new instance. Assigning
        ''' Nothing through a property makes this instance's Equals throw NullReferenceException.
        ''' </summary>
        Private myIndex As String = ""
        Private myPriority As String = ""
        Private myIpAddress As String = ""

        ''' <summary>
        ''' The two Priority strings that CWinsServerList.GetItemByPriority is given to find an
        ''' entry.
        ''' </summary>
        Public Const Priority_Primary As String = "Primary"
        Public Const Priority_Secondary As String = "Secondary"

        ''' <summary>
        ''' DNSの位置を表すインデックス(0～4)
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' 優先度区分(Primary, Secondary)
        ''' </summary>
        Public Property Priority() As String
            Get
                Return myPriority
            End Get
            Set(ByVal Value As String)
                myPriority = Value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス
        ''' </summary>
        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal Value As String)
                myIpAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CWinsServer
            Dim newObj As New CWinsServer
            With newObj
                .Index = Me.Index
                .Priority = Me.Priority
                .IpAddress = Me.IpAddress
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' 一致比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 , False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean

            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Priority.Equals(.Priority) Then Return False
                If Not Me.IpAddress.Equals(.IpAddress) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
