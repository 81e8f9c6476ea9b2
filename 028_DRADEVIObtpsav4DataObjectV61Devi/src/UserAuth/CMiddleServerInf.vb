' Models the middle-server settings: a language string, an ordered list of middle-server control
' entries, and the screen data (ID, message, type, link buttons and authentication).
' CMiddleServerInf owns one CMiddleServerList and one CScreenInf. Each of the three classes has a
' Copy that builds a new instance and fills it by calling Copy on every nested object. Each also
' has an Equals overload that compares member by member and stops at the first difference. The
' XmlType attributes place all three types in the DataObjectV61.Device.UserAuth namespace for XML
' serialization.
Imports System.Collections

Namespace UserAuth

<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.UserAuth")> _
Public Class CMiddleServerInf
    ''' <summary>
    ''' Fields start as empty strings and new objects, so Copy and Equals can dereference them on a
    ''' fresh instance; only a setter given Nothing changes that.
    ''' </summary>
    Private myLanguage As String = ""
    Private myMiddleServerList As New CMiddleServerList
    Private myScreenInf As New CScreenInf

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
        Set(ByVal Value As CMiddleServerList)
            myMiddleServerList = Value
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

    ''' <summary>
    ''' Language is an immutable String, so assigning it is enough. The list and screen data are
    ''' rebuilt through their own Copy methods, so the copy can be edited without touching this
    ''' instance.
    ''' </summary>
    Public Function Copy() As CMiddleServerInf
        Dim cpy As New CMiddleServerInf()
        With cpy
            .Language = Language
            .MiddleServerList = MiddleServerList.Copy
            .ScreenInf = ScreenInf.Copy
        End With
        Return cpy
    End Function
    ''' <summary>
    ''' This overload takes CMiddleServerInf, so it does not replace Object.Equals, and a call
    ''' through an Object reference still compares references. objInfo must not be Nothing, because
    ''' its members are read directly. String comparison is ordinal and case-sensitive, so "ja" and
    ''' "JA" differ.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
        With objInfo
            If Language.Equals(.Language) = False Then Return False
            If MiddleServerList.Equals(.MiddleServerList) = False Then Return False
            If ScreenInf.Equals(.ScreenInf) = False Then Return False
        End With
        Return True
    End Function

End Class

<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.UserAuth")> _
Public Class CMiddleServerList
    Inherits CollectionBase

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Casts the stored object back to CMiddleServerControl. An index outside 0 to Count - 1 throws
    ''' ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
        Get
            Return CType(MyBase.List(index), Parameter.CMiddleServerControl)
        End Get
        Set(ByVal Value As Parameter.CMiddleServerControl)
            MyBase.List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
        Return MyBase.List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
        Return MyBase.List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
        MyBase.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
        MyBase.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' Copies element by element in index order, so the new list keeps the same order. An element
    ''' stored as Nothing makes its Copy call throw NullReferenceException.
    ''' </summary>
    Public Function Copy() As CMiddleServerList
        Dim cpy As New CMiddleServerList()
        For i As Integer = 0 To Count - 1
            cpy.Add(Me.Item(i).Copy)
        Next
        Return cpy
    End Function
    ''' <summary>
    ''' Two lists are equal only if they have the same count and equal elements at each position.
    ''' The same entries in another order compare unequal, and an empty list equals another empty
    ''' list.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False
        For i As Integer = 0 To Count - 1
            ' Equality of each entry is decided by CMiddleServerControl's own Equals, called on
            ' the argument's element.
            If objInfo.Item(i).Equals(Item(i)) = False Then Return False
        Next
        Return True
    End Function

End Class

<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.UserAuth")> _
Public Class CScreenInf
    Private myID As String = ""
    Private myMessage As String = ""
    Private myType As String = ""
    Private myLinkButtonList As New Parameter.CLinkButtonList()
    Private myAutheintication As New Parameter.CMiddleServerAuthentication()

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
    Public Property LinkButtonList() As Parameter.CLinkButtonList
        Get
            Return myLinkButtonList
        End Get
        Set(ByVal Value As Parameter.CLinkButtonList)
            myLinkButtonList = Value
        End Set
    End Property
    Public Property Autheintication() As Parameter.CMiddleServerAuthentication
        Get
            Return myAutheintication
        End Get
        Set(ByVal Value As Parameter.CMiddleServerAuthentication)
            myAutheintication = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings are assigned directly; link buttons and authentication are duplicated through their
    ''' Copy methods.
    ''' </summary>
    Public Function Copy() As CScreenInf
        Dim cpy As New CScreenInf()
        With cpy
            .ID = ID
            .Message = Message
            .Type = Type
            .LinkButtonList = LinkButtonList.Copy
            .Autheintication = Autheintication.Copy
        End With
        Return cpy
    End Function
    ''' <summary>
    ''' Compares the three strings ordinally, then the nested link-button list and authentication;
    ''' objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
        With objInfo
            If ID.Equals(.ID) = False Then Return False
            If Message.Equals(.Message) = False Then Return False
            If Type.Equals(.Type) = False Then Return False
            If LinkButtonList.Equals(.LinkButtonList) = False Then Return False
            If Autheintication.Equals(.Autheintication) = False Then Return False
        End With
        Return True
    End Function

End Class

End Namespace
