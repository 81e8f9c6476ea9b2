' Holds a serializable snapshot of middle-server settings for user authentication: a language
' string, a list of server control entries, and one screen description with its link buttons and
' authentication details. Each class creates its nested objects at construction. Each offers Copy,
' which makes a deep copy by recursing into its children's own Copy, and Equals, which compares
' field by field and stops at the first difference. The list class wraps CollectionBase so that
' only CMiddleServerControl items go in, and its Copy and Equals walk the items by index, so item
' order matters.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter


Namespace UserAuth

    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace; the list and screen classes
    ''' below carry the same namespace, so they serialize together.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.UserAuth")> _
    Public Class CMiddleServerInf

#Region "Declaration"
        ''' <summary>Language</summary>
        Private myLanguage As String = ""
        ''' <summary>Language</summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' A new object starts with an empty list rather than Nothing, because Copy and Equals call
        ''' into this list without a check.
        ''' </summary>
        Private myMiddleServerList As CMiddleServerList = New CMiddleServerList()
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property


        ''' <summary>
        ''' This is created at construction for the same reason as the list: Copy and Equals
        ''' dereference it directly.
        ''' </summary>
        Private myScreenInf As CScreenInf = New CScreenInf()
        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Deep copy: the language string is assigned as is, since strings are immutable, while the
        ''' list and the screen are rebuilt through their own Copy. Editing the copy's children
        ''' therefore leaves this object untouched.
        ''' </summary>
        Public Function Copy() As CMiddleServerInf
            Dim info As CMiddleServerInf = New CMiddleServerInf()

            With info
                .Language = Language
                .MiddleServerList = MiddleServerList.Copy()
                .ScreenInf = ScreenInf.Copy()
            End With
            Return info
        End Function

        ''' <summary>
        ''' Compares the language with case-sensitive ordinal string equality, then the list item by
        ''' item, then the screen, and returns False at the first mismatch. The argument is
        ''' dereferenced at once, so it must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            Dim info As CMiddleServerInf = objInfo

            If Language.Equals(info.Language) = False Then
                Return False
            End If

            If MiddleServerList.Equals(info.MiddleServerList) = False Then
                Return False
            End If

            If ScreenInf.Equals(info.ScreenInf) = False Then
                Return False
            End If

            Return True
        End Function

#End Region


    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

#Region "Default Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Public Property"
        ''' <summary>
        ''' A typed indexer over the inner list: the cast fails for any item that is not a
        ''' CMiddleServerControl, and an index outside 0 to Count-1 throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                Return CType(List(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Public Method"
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CMiddleServerControl)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>Doamin ListCopy</summary>
        Public Function Copy() As CMiddleServerList
            ' Each item is copied through its own Copy, so the new list shares no elements with
            ' this one; an empty list yields a new empty list.
            Dim result As CMiddleServerList = New CMiddleServerList()
            Dim index As Integer
            For index = 0 To Me.Count - 1
                result.Add(Me.Item(index).Copy())
            Next
            Return result
        End Function

        ''' <summary>Doamin ListEquals</summary>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            Dim index As Integer

            ' Nothing is never equal, and a different count ends the check before any item is
            ' compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            ' Items are compared at the same index, so two lists holding the same entries in a
            ' different order are not equal; each item's own Equals decides the match.
            For index = 0 To Count - 1
                If objInfo.Item(index).Equals(Item(index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region


    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.UserAuth")> _
    Public Class CScreenInf
#Region "Declaration"
        Private myID As String = ""
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        Private myMessage As String = ""
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myLinkButtonList As New CLinkButtonList()
        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal Value As CLinkButtonList)
                myLinkButtonList = Value
            End Set
        End Property

        Private myAutheintication As New CMiddleServerAuthentication()
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal Value As CMiddleServerAuthentication)
                myAutheintication = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' The strings are assigned directly, while the link buttons and the authentication are
        ''' rebuilt through their own Copy, so the copy does not share them.
        ''' </summary>
        Public Function Copy() As CScreenInf
            Dim info As CScreenInf = New CScreenInf()

            With info
                .ID = ID
                .Message = Message
                .Type = Type
                .LinkButtonList = LinkButtonList.Copy()
                .Autheintication = Autheintication.Copy()
            End With
            Return info
        End Function

        ''' <summary>
        ''' Checks ID, Message, Type, the link button list and the authentication in that order,
        ''' returning False at the first difference; string comparisons are case-sensitive. The
        ''' argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            Dim info As CScreenInf = objInfo

            If ID.Equals(info.ID) = False Then
                Return False
            End If

            If Message.Equals(info.Message) = False Then
                Return False
            End If
            If Type.Equals(info.Type) = False Then
                Return False
            End If
            If LinkButtonList.Equals(info.LinkButtonList) = False Then
                Return False
            End If
            If Autheintication.Equals(info.Autheintication) = False Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
