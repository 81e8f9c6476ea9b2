' Describes one screen for the middle server: its ID, message and type text, plus a list of link
' buttons and an authentication block. Copy clones the two nested objects through their own Copy
' methods and copies the strings. Equals checks the three strings first and then the nested
' objects, stopping at the first difference. Every member starts with a value, so a newly built
' instance can be copied or compared at once.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
    Public Class CScreenInf

#Region "<< 変数 >>"
        ''' <summary>
        ''' The three string fields start as empty strings, so Equals can call .Equals on them
        ''' without a null check on a fresh object.
        ''' </summary>
        Private myID As String = ""
        Private myMessage As String = ""
        Private myType As String = ""
        Private myLinkButtonList As New CLinkButtonList
        Private myAutheintication As New CMiddleServerAuthentication
#End Region

#Region "<< プロパティ >>"
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal Value As CLinkButtonList)
                myLinkButtonList = Value
            End Set
        End Property

        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal Value As CMiddleServerAuthentication)
                myAutheintication = Value
            End Set
        End Property

#End Region

#Region "<< コンストラクタ >>"
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the object before
        ''' filling its properties.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "<< Copy >>"
        ''' <summary>
        ''' The new object gets its own LinkButtonList and Autheintication, so later edits to either
        ''' copy leave the other alone.
        ''' </summary>
        Public Function Copy() As CScreenInf
            Dim objNew As New CScreenInf
            With objNew
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy
            End With
            Return objNew
        End Function
#End Region

#Region "<< 比較 >>"
        ''' <summary>
        ''' String fields are compared ordinally, so "Login" and "login" differ. objInfo must not be
        ''' Nothing, because its members are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Message.Equals(.Message) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.LinkButtonList.Equals(.LinkButtonList) Then Return False
                If Not Me.Autheintication.Equals(.Autheintication) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
