' Holds one screen's data for a middle server: ID, message and type strings, a link-button list
' and an authentication object, all of them non-null after construction through the field
' initializers. Copy and Equals cover the same five members. The list and the authentication
' object delegate to their own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV42.Device.UserAuth")> _
    Public Class CScreenInf
#Region "Property"

        Private myID As String = ""
        Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Private myMessage As String = ""
        Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        Private myType As String = ""
        Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Private myLinkButtonList As New CLinkButtonList
        Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        Private myAutheintication As New CMiddleServerAuthentication
        Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property
#End Region

        Public Function Copy() As CScreenInf
            ' Strings are assigned directly, since .NET strings cannot be changed in place. The
            ' list and the authentication member are replaced by the results of their own Copy, so
            ' the new screen does not hold this one's instances.
            Dim newobj As New CScreenInf
            With newobj
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy
            End With
            Return newobj
        End Function

        ''' <summary>
        ''' check whether has the same values as specified class instance has...
        ''' </summary>
        ''' <param name="objInfo">Instance for comparison. </param>
        ''' <returns>
        ''' Whether check result is ok.
        ''' TRUE:The specified class instance has the same values as object has..
        ''' FALSE:Either one is different.
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean


            ' The strings are compared with String.Equals, which is ordinal and case-sensitive, so
            ' "Ok" and "OK" differ. The checks run ID, Message, Type, then the list and
            ' authentication, and the first mismatch returns False.
            With objInfo
                If Not ID.Equals(.ID) Then Return False
                If Not Message.Equals(.Message) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not LinkButtonList.Equals(.LinkButtonList) Then Return False
                If Not Autheintication.Equals(.Autheintication) Then Return False
            End With

            Return True

        End Function
    End Class
End Namespace
