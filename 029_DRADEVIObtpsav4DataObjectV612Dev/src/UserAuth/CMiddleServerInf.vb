' Holds a language string together with a list of middle-server controls and one
' screen-information record, and each class offers a deep Copy and a member-wise Equals overload.
' CMiddleServerInf owns one CMiddleServerList and one CScreenInf, and its Copy and Equals delegate
' to theirs. CScreenInf in turn delegates to its link-button list and authentication object.
' Constructors set every string to an empty string and every child to a new instance. The Copy and
' Equals chains dereference members without Nothing checks, so they work only while no member has
' been set to Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.UserAuth")> _
Public Class CMiddleServerInf
    Private myLanguage As String
    Private myMiddleServerList As CMiddleServerList
    Private myScreenInf As CScreenInf

    Public Property Language() As String
        Get
            Return Me.myLanguage
        End Get
        Set(ByVal value As String)
            Me.myLanguage = value
        End Set
    End Property

    Public Property MiddleServerList() As CMiddleServerList
        Get
            Return Me.myMiddleServerList
        End Get
        Set(ByVal value As CMiddleServerList)
            Me.myMiddleServerList = value
        End Set
    End Property

    Public Property ScreenInf() As CScreenInf
        Get
            Return Me.myScreenInf
        End Get
        Set(ByVal value As CScreenInf)
            Me.myScreenInf = value
        End Set
    End Property

    Public Sub New()
        Me.myLanguage = ""
        Me.myMiddleServerList = New CMiddleServerList()
        Me.myScreenInf = New CScreenInf()
    End Sub

    ''' <summary>
    ''' The string is carried over as is, since .NET strings are immutable, while the list and
    ''' screen info are replaced by the results of their own Copy methods rather than shared.
    ''' </summary>
    Public Function Copy() As CMiddleServerInf
        Dim retVal As New CMiddleServerInf()
        With retVal
            .Language = Me.Language
            .MiddleServerList = Me.MiddleServerList.Copy()
            .ScreenInf = Me.ScreenInf.Copy()
        End With
        Return retVal
    End Function

    ''' <summary>
    ''' Checks language, then server list, then screen info, and stops at the first mismatch. The
    ''' argument must not be Nothing because the With block reads its members directly, unlike
    ''' CMiddleServerList.Equals, which returns False for Nothing. The language comparison is
    ''' ordinal and case-sensitive.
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
End Class


<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.UserAuth")> _
Public Class CMiddleServerList : Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' Typed access over the CollectionBase list; an index outside 0 to Count-1 raises
    ''' ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
        Get
            Return CType(List(index), CMiddleServerControl)
        End Get
        Set(ByVal value As CMiddleServerControl)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the position the item was stored at, which is the previous Count, e.g. 0 for the
    ''' first Add. CollectionBase's default validation rejects Nothing with ArgumentNullException.
    ''' </summary>
    Public Function Add(ByVal value As CMiddleServerControl) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
        MyBase.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Through CollectionBase, removing an item that is not in the list raises ArgumentException
    ''' rather than being ignored.
    ''' </summary>
    Public Sub Remove(ByVal value As CMiddleServerControl)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' Builds a new list of element copies in the same order; an empty list yields an empty list
    ''' because the loop runs from 0 to -1 and does nothing.
    ''' </summary>
    Public Function Copy() As CMiddleServerList
        Dim retVal As New CMiddleServerList()

        For i As Integer = 0 To Me.Count - 1
            retVal.Add(Me(i).Copy())
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Two lists are equal only when they have the same count and the elements at each index are
    ''' equal, so order matters: [A, B] and [B, A] differ when A and B differ. Nothing gives False,
    ''' and two empty lists compare equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then
                Return False
            End If
        Next
        Return True
    End Function
End Class


''' <summary>
''' 画面情報クラスを実装します
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.UserAuth")> _
Public Class CScreenInf
    Private myID As String
    Private myMessage As String
    Private myType As String
    Private myLinkButtonList As CLinkButtonList
    Private myAutheintication As CMiddleServerAuthentication

    Public Property ID() As String
        Get
            Return Me.myID
        End Get
        Set(ByVal value As String)
            Me.myID = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return Me.myMessage
        End Get
        Set(ByVal value As String)
            Me.myMessage = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal value As String)
            Me.myType = value
        End Set
    End Property

    Public Property LinkButtonList() As CLinkButtonList
        Get
            Return Me.myLinkButtonList
        End Get
        Set(ByVal value As CLinkButtonList)
            Me.myLinkButtonList = value
        End Set
    End Property

    Public Property Autheintication() As CMiddleServerAuthentication
        Get
            Return Me.myAutheintication
        End Get
        Set(ByVal value As CMiddleServerAuthentication)
            Me.myAutheintication = value
        End Set
    End Property

    Public Sub New()
        Me.myID = ""
        Me.myMessage = ""
        Me.myType = ""
        Me.myLinkButtonList = New CLinkButtonList()
        Me.myAutheintication = New CMiddleServerAuthentication()
    End Sub

    ''' <summary>
    ''' The copy shares neither the link-button list nor the authentication object with the source,
    ''' because both children are replaced by their own Copy results.
    ''' </summary>
    Public Function Copy() As CScreenInf
        Dim retVal As New CScreenInf()
        With retVal
            .ID = Me.ID
            .Message = Me.Message
            .Type = Me.Type
            .LinkButtonList = Me.LinkButtonList.Copy()
            .Autheintication = Me.Autheintication.Copy()
        End With
        Return retVal
    End Function

    ''' <summary>
    ''' Compares all five members in declaration order and returns False on the first difference.
    ''' objInfo must not be Nothing, and no string member may have been set to Nothing, or a
    ''' NullReferenceException is raised instead of a result.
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
End Class

End Namespace
