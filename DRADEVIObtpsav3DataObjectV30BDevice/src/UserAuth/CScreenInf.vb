' Holds one screen description for user authentication: an ID, a message and a type string, a list
' of link buttons and a middle-server authentication object, serialized under the
' DataObjectV30B.Device.UserAuth XML namespace. Copy and Equals both work member by member, and
' hand the two nested objects to their own Copy and Equals.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
Public Class CScreenInf

    'Property
    Private myID As String = ""
    Public Property ID() As String
        Get
            Return (myID)
        End Get
        Set(ByVal Value As String)
            myID = Value
        End Set
    End Property

    Private myMessage As String = ""
    Public Property Message() As String
        Get
            Return (myMessage)
        End Get
        Set(ByVal Value As String)
            myMessage = Value
        End Set
    End Property

    Private myType As String = ""
    Public Property Type() As String
        Get
            Return (myType)
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private myLinkButtonList As CLinkButtonList = New CLinkButtonList
    Public Property LinkButtonList() As CLinkButtonList
        Get
            Return (myLinkButtonList)
        End Get
        Set(ByVal Value As CLinkButtonList)
            myLinkButtonList = Value
        End Set
    End Property

    Private myAutheintication As CMiddleServerAuthentication = New CMiddleServerAuthentication
    Public Property Autheintication() As CMiddleServerAuthentication
        Get
            Return (myAutheintication)
        End Get
        Set(ByVal Value As CMiddleServerAuthentication)
            myAutheintication = Value
        End Set
    End Property


    ''' <summary>
    ''' Builds a deep copy. Strings are immutable, so sharing them is enough. The link button list
    ''' and the authentication object get fresh copies, so editing the copy leaves this instance
    ''' unchanged.
    ''' </summary>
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

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
        ' Checks the members in a fixed order and returns False at the first difference.
        ' String.Equals is ordinal, so an ID of "a" and one of "A" differ.
        With objInfo
            If (Me.ID.Equals(.ID) = False) Then
                Return (False)
            ElseIf (Me.Message.Equals(.Message) = False) Then
                Return (False)
            ElseIf (Me.Type.Equals(.Type) = False) Then
                Return (False)
            ElseIf (Me.LinkButtonList.Equals(.LinkButtonList) = False) Then
                Return (False)
            ElseIf (Me.Autheintication.Equals(.Autheintication) = False) Then
                Return (False)
            Else
            End If
        End With

        Equals = True

    End Function
End Class
End Namespace
