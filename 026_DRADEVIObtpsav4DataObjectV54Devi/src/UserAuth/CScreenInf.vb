' Describes one screen: its ID, message and type text, a list of link buttons and an
' authentication object, serialized under the UserAuth XML namespace. Copy creates an independent
' instance by calling Copy on the button list and the authentication object. Equals compares all
' five parts in order and returns False at the first mismatch. Every field starts with an empty
' string or a new object.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth")> _
Public Class CScreenInf

    Private myID As String = ""
    Private myMessage As String = ""
    Private myType As String = ""

    Private myLinkButtonList As CLinkButtonList = New CLinkButtonList
    Private myAutheintication As CMiddleServerAuthentication = New CMiddleServerAuthentication

    Public Property ID() As String
        Get
            ID = myID
        End Get
        Set(ByVal value As String)
            myID = value
        End Set
    End Property


    Public Property Message() As String
        Get
            Message = myMessage
        End Get
        Set(ByVal value As String)
            myMessage = value
        End Set
    End Property


    Public Property Type() As String
        Get
            Type = myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property

    Public Property LinkButtonList() As CLinkButtonList
        Get
            LinkButtonList = myLinkButtonList
        End Get
        Set(ByVal value As CLinkButtonList)
            myLinkButtonList = value
        End Set
    End Property


    ''' <summary>
    ''' XmlSerializer uses the property name as the element name, so the spelling Autheintication is
    ''' part of the serialized form.
    ''' </summary>
    Public Property Autheintication() As CMiddleServerAuthentication
        Get
            Autheintication = myAutheintication
        End Get
        Set(ByVal value As CMiddleServerAuthentication)
            myAutheintication = value
        End Set
    End Property


    Public Function Copy() As CScreenInf
        Dim [myClass] As CScreenInf = New CScreenInf
        With [myClass]
            .ID = Me.ID
            .Message = Me.Message
            .Type = Me.Type
            .LinkButtonList = Me.LinkButtonList.Copy()
            .Autheintication = Me.Autheintication.Copy()
        End With
        Copy = [myClass]
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing; the three strings are compared case-sensitively with
    ''' String.Equals, and the nested parts through their own Equals.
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
