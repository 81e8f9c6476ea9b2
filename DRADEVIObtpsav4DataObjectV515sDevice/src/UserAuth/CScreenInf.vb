' Holds screen-specific information: ID, message and type strings, a link-button list and a
' middle-server authentication object. All five fields are set at declaration, with the strings
' empty and the children new objects, so Copy and Equals can call into every member of a fresh
' instance without null checks.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth
    ''' <summary>
    ''' The XML type name stays "CScreenInf", but its namespace is fixed to
    ''' "DataObjectV515s.Device.UserAuth" so it lines up with the other types in this namespace.
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV515s.Device.UserAuth")> _
    Public Class CScreenInf
        ''' <summary>
        ''' ID is empty instead of Nothing so that ID.Equals in Equals has an instance to call.
        ''' </summary>
        Private myID As String = ""
        ''' <summary>ID</summary>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Private myMessage As String = ""
        ''' <summary>メッセージ</summary>
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        Private myType As String = ""
        ''' <summary>画面のタイプ</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' The list is created at declaration so LinkButtonList.Copy and LinkButtonList.Equals have
        ''' an object to work on.
        ''' </summary>
        Private myLinkButtonList As Parameter.CLinkButtonList = New Parameter.CLinkButtonList
        ''' <summary>外部サーバボタンの基本設定</summary>
        Public Property LinkButtonList() As Parameter.CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As Parameter.CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        ''' <summary>
        ''' The member name Autheintication is used as written, and XmlSerializer takes it as the
        ''' element name.
        ''' </summary>
        Private myAutheintication As Parameter.CMiddleServerAuthentication = New Parameter.CMiddleServerAuthentication

        Public Property Autheintication() As Parameter.CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As Parameter.CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

        'デフォルトコンストラクタ
        Public Sub New()
        End Sub

        Public Function Copy() As CScreenInf
            Dim objNewObject As New CScreenInf
            With objNewObject
                ' Strings are immutable, so assigning them shares nothing mutable, while the list
                ' and the authentication object come from their own Copy methods.
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy()
            End With
            Copy = objNewObject
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
                ' Checks end at the first mismatch and follow the same member order as Copy.
                ' String comparisons are ordinal and case-sensitive, and neither objInfo nor any
                ' of this object's members may be Nothing.
                If Me.ID.Equals(.ID) = False Then Return False
                If Me.Message.Equals(.Message) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.LinkButtonList.Equals(.LinkButtonList) = False Then Return False
                If Me.Autheintication.Equals(.Autheintication) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
