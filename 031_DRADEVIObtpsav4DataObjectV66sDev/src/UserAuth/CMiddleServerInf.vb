' Holds XML-serializable data for the user-authentication middle server: a language, a typed list
' of middle server controls, and a screen description with ID, message, type, link buttons and
' authentication settings. Each class's constructor fills every string with "" and every child
' with a new object, so Copy and Equals can call into members without null checks as long as no
' setter has stored Nothing. Copy builds a deep copy by calling Copy on each child in turn. Equals
' walks the same members in order and returns False at the first mismatch.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter

Namespace UserAuth
    <Serializable()> _
    <XmlTypeAttribute(Namespace:="DataObjectV66s.Device.UserAuth")> _
    Public Class CMiddleServerInf
#Region "Variable"
        Private myLanguage As String
        Private myMiddleServerList As CMiddleServerList
        Private myScreenInf As CScreenInf
#End Region
#Region "Property"
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                myMiddleServerList = value
            End Set
        End Property

        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor, and it also sets the non-null
        ''' defaults that Copy and Equals depend on.
        ''' </summary>
        Public Sub New()
            myLanguage = ""
            myMiddleServerList = New CMiddleServerList
            myScreenInf = New CScreenInf
        End Sub

#End Region
#Region "Function"
        Public Function Copy() As CMiddleServerInf
            Dim retData As New CMiddleServerInf()

            With retData
                .Language = Me.Language
                ' Child objects are copied through their own Copy, so changing the list or screen
                ' of the result leaves this instance untouched; Language needs no copy because
                ' strings are immutable.
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()
            End With
            Return retData
        End Function

        ''' <summary>
        ''' This is an overload, not an override of Object.Equals, so it runs only when the argument
        ''' is statically typed as CMiddleServerInf. String.Equals here is ordinal and
        ''' case-sensitive, so "ja" and "JA" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            With objInfo
                If Not Me.Language.Equals(.Language) Then
                    Return False
                End If
                If Not Me.MiddleServerList.Equals(.MiddleServerList) Then
                    Return False
                End If
                If Not Me.ScreenInf.Equals(.ScreenInf) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase whose inner list holds CMiddleServerControl items; the
    ''' typed signatures keep other types out, which the cast in Item relies on.
    ''' </summary>
    <Serializable()> _
    <XmlTypeAttribute(Namespace:="DataObjectV66s.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Function"
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                Return CType(List(index), CMiddleServerControl)
            End Get
            Set(ByVal value As CMiddleServerControl)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner ArrayList, which compares with
        ''' Object.Equals, not with the typed Equals overloads in these classes.
        ''' </summary>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMiddleServerControl)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each item is copied with its own Copy in index order, so the result keeps the same order
        ''' and count; an empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CMiddleServerList

            Dim retData As New CMiddleServerList()

            For i As Integer = 0 To Me.Count - 1
                retData.Add(Me.Item(i).Copy)
            Next

            Return retData

        End Function

        ''' <summary>
        ''' Order matters: lists holding A,B and B,A are unequal. The count check runs first so the
        ''' loop never indexes past the end of objInfo.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' The comparison starts from objInfo's item, so it is the argument item's Equals
                ' that decides.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class

    <Serializable()> _
    <XmlTypeAttribute(Namespace:="DataObjectV66s.Device.UserAuth")> _
    Public Class CScreenInf

#Region "Variable"
        Private myID As String
        Private myMessage As String
        Private myType As String
        Private myLinkButtonList As CLinkButtonList
        Private myAutheintication As CMiddleServerAuthentication

#End Region
#Region "Property"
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
#Region "Constructor"
        ''' <summary>
        ''' Same defaults as CMiddleServerInf: empty strings and new child objects, so Copy and
        ''' Equals can dereference every member.
        ''' </summary>
        Public Sub New()
            myID = ""
            myMessage = ""
            myType = ""
            myLinkButtonList = New CLinkButtonList
            myAutheintication = New CMiddleServerAuthentication
        End Sub
#End Region
#Region "Function"
        Public Function Copy() As CScreenInf
            Dim retData As New CScreenInf()

            With retData
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy()
                ' Link buttons and authentication are copied through their own Copy, so the result
                ' shares no child objects with this instance.
                .Autheintication = Me.Autheintication.Copy()
            End With
            Return retData
        End Function

        ''' <summary>
        ''' Checks ID, Message, Type, link buttons and authentication in that order and stops at the
        ''' first difference; the string checks are ordinal and case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
                If Not Me.ID.Equals(.ID) Then
                    Return False
                End If
                If Not Me.Message.Equals(.Message) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.LinkButtonList.Equals(.LinkButtonList) Then
                    Return False
                End If
                If Not Me.Autheintication.Equals(.Autheintication) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
