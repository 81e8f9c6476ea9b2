' Describes one screen: an ID, a message and a type as strings, plus a list of link buttons and an
' authentication object. The constructor sets the strings to empty and creates both child objects,
' so a fresh instance can be copied or compared without null checks. Copy and Equals both hand the
' two child objects to their own Copy and Equals.
Option Strict On

Imports System
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV611.Device.UserAuth")> _
    Public Class CScreenInf
        Private myID As String
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Private myMessage As String
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        Private myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Private myLinkButtonList As Parameter.CLinkButtonList
        Public Property LinkButtonList() As Parameter.CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As Parameter.CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer uses the public property name, spelled as it stands, as the element name
        ''' by default, so renaming it changes the serialized form.
        ''' </summary>
        Private myAutheintication As Parameter.CMiddleServerAuthentication
        Public Property Autheintication() As Parameter.CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As Parameter.CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

        Public Sub New()
            myID = ""
            myMessage = ""
            myType = ""
            myLinkButtonList = New Parameter.CLinkButtonList
            myAutheintication = New Parameter.CMiddleServerAuthentication
        End Sub

        ''' <summary>
        ''' Builds a new instance rather than returning this one. The three strings are assigned
        ''' directly, since strings are immutable, and the link button list and authentication
        ''' object are rebuilt by their own Copy methods.
        ''' </summary>
        Public Function Copy() As CScreenInf
            Dim objInfo As New CScreenInf
            With objInfo
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the fields in declaration order and stops at the first difference. String checks
        ''' are case-sensitive, so an ID of "A" and one of "a" differ. objInfo and every member of
        ''' this instance must be non-Nothing, which is how the constructor leaves them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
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
