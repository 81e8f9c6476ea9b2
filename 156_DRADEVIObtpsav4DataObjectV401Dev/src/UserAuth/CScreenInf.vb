' Holds one custom screen definition for user authentication: a layout number, a message, a screen
' type, a shortcut button list and a CMiddleServerAuthentication object. They are exposed as
' read/write properties so XML serialization can write and rebuild the object. Copy builds an
' independent instance, and Equals compares the same five values in the same order.
#Region " Option "
Option Explicit On
Option Strict On
#End Region

#Region " Imports "
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
#End Region

Namespace UserAuth
    ''' <summary>
    ''' Serialized elements of this type are placed in this XML namespace, so a reader must use the
    ''' same namespace to deserialize them.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.UserAuth")> _
    Public Class CScreenInf

#Region " Member variables "
        ''' <summary>
        ''' Custom layout number (Mandatory)
        ''' </summary>
        Private myID As String = ""

        ''' <summary>
        ''' Custom screen message (Mandatory)
        ''' </summary>
        Private myMessage As String = ""

        ''' <summary>
        ''' Screen type
        ''' </summary>
        Private myType As String = ""

        ''' <summary>
        ''' Shortcut button list
        ''' </summary>
        Private myLinkButtonList As New CLinkButtonList
        ''' <summary>
        ''' Authentication
        ''' </summary>
        Private myAutheintication As New CMiddleServerAuthentication
#End Region

#Region " Properties "
#Region "XML Serialization"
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
#End Region

        ''' <summary>
        ''' Strings are immutable, so sharing them is enough. The button list and the authentication
        ''' object are duplicated through their own Copy, so edits to the clone's nested objects
        ''' leave this instance unchanged. Both nested properties must be non-Nothing here.
        ''' </summary>
        Public Function Copy() As CScreenInf
            Dim objClone As New CScreenInf
            With objClone
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' This overloads Object.Equals instead of overriding it, so it is chosen only when the
        ''' argument is typed as CScreenInf. The argument and every string property must be
        ''' non-Nothing, because each check calls Equals on them. It returns at the first
        ''' difference, and the string comparisons are case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Message.Equals(.Message) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.LinkButtonList.Equals(.LinkButtonList) Then Return False
                If Not Me.Autheintication.Equals(.Autheintication) Then Return False
                Return True
            End With
        End Function

    End Class
End Namespace
