' Three XML-serializable data classes describe middle-server settings. CMiddleServerInf bundles a
' language string, a CMiddleServerList of server controls and a CScreenInf, and CScreenInf holds
' screen text fields, a link-button list and authentication data. Each class has a Copy that
' builds a new instance and fills it by calling Copy on its child objects instead of sharing their
' references. Each class also has an Equals overload that compares fields in order and hands child
' comparisons to the children's Equals. Every field starts as an empty string or a new object, so
' Copy and Equals work on a freshly constructed instance.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace UserAuth

  ''' <summary>
  ''' The XmlType namespace puts the serialized type in the DataObjectV74.Device.UserAuth XML
  ''' namespace, and all three classes use it, so changing it changes the XML the serializer reads
  ''' and writes.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV74.Device.UserAuth")> _
  Public Class CMiddleServerInf
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, because Equals calls Language.Equals directly
    ''' and would throw if the field held Nothing.
    ''' </summary>
    Private myLanguage As String = ""
    ''' <summary> Language </summary>
    Public Property Language() As String
      Get
        Return myLanguage
      End Get

      Set(ByVal Value As String)
        myLanguage = Value
      End Set
    End Property

    ''' <summary>
    ''' Created up front, so a new instance, or one deserialized from XML that lacks this element,
    ''' still has an empty list for Copy and Equals.
    ''' </summary>
    Private myMiddleServerList As CMiddleServerList = New CMiddleServerList
    ''' <summary> MiddleServerList </summary>
    Public Property MiddleServerList() As CMiddleServerList
      Get
        Return myMiddleServerList
      End Get

      Set(ByVal Value As CMiddleServerList)
        myMiddleServerList = Value
      End Set
    End Property

    Private myScreenInf As CScreenInf = New CScreenInf
    ''' <summary> ScreenInf </summary>
    Public Property ScreenInf() As CScreenInf
      Get
        Return myScreenInf
      End Get

      Set(ByVal Value As CScreenInf)
        myScreenInf = Value
      End Set
    End Property

    ''' <summary> Copy object </summary>
    Public Function Copy() As CMiddleServerInf
      Dim objInf As New CMiddleServerInf
      With objInf
        .Language = Language
        ' Calls the list's own Copy, so later edits to the copy's list or screen data do not reach
        ' this instance.
        .MiddleServerList = MiddleServerList.Copy
        .ScreenInf = ScreenInf.Copy
      End With

      Return objInf
    End Function

    ''' <summary> Is the same object? </summary>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
      ' The argument must not be Nothing, since its members are read directly. The check stops at
      ' the first differing field, and String.Equals is ordinal and case-sensitive, so "en" and
      ' "EN" differ.
      With objInfo
        If Language.Equals(.Language) = False Then Return False
        If MiddleServerList.Equals(.MiddleServerList) = False Then Return False
        If ScreenInf.Equals(.ScreenInf) = False Then Return False

        Return True
      End With
    End Function

  End Class

  ''' <summary>
  ''' Typed wrapper over CollectionBase's inner List, with each member forwarding to that list using
  ''' a CMiddleServerControl parameter.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV74.Device.UserAuth")> _
  Public Class CMiddleServerList
    Inherits CollectionBase

    ''' <summary> index reference property </summary>
    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
      Get
        ' Casts the stored object back, and an index outside 0 to Count-1 throws
        ' ArgumentOutOfRangeException from the underlying list.
        Return CType(Me.List.Item(index), CMiddleServerControl)
      End Get

      Set(ByVal Value As CMiddleServerControl)
        Me.List.Item(index) = Value
      End Set
    End Property

    ''' <summary> Add </summary>
    Public Function Add(ByVal value As CMiddleServerControl) As Integer
      ' Returns the zero-based position of the new item, which equals the Count before the add.
      Return Me.List.Add(value)
    End Function

    ''' <summary> IndexOf </summary>
    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
      Return Me.List.IndexOf(value)
    End Function

    ''' <summary> Insert </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
      Me.List.Insert(index, value)
    End Sub

    ''' <summary> Remove  </summary>
    Public Sub Remove(ByVal value As CMiddleServerControl)
      Me.List.Remove(value)
    End Sub

    ''' <summary> Contains </summary>
    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary> Copy object </summary>
    Public Function Copy() As CMiddleServerList
      Dim objInf As New CMiddleServerList
      ' With Count 0 the loop never runs and an empty list is returned.
      For i As Integer = 0 To Count - 1
        objInf.Add(Me.Item(i).Copy)
      Next
      Return objInf
    End Function

    ''' <summary> Same list?  </summary>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
      ' A Nothing argument or a different Count returns False before any item is read. Items are
      ' then compared by index, so lists holding A,B and B,A differ at index 0.
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False

      For i As Integer = 0 To Count - 1
        If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
      Next

      Return True
    End Function

  End Class

  <XmlTypeAttribute(Namespace:="DataObjectV74.Device.UserAuth")> _
  Public Class CScreenInf
    ''' <summary>
    ''' Starts as "" so Equals can call ID.Equals; Message and Type follow the same rule.
    ''' </summary>
    Private myID As String = ""
    ''' <summary> ID </summary>
    Public Property ID() As String
      Get
        Return myID
      End Get

      Set(ByVal Value As String)
        myID = Value
      End Set
    End Property

    Private myMessage As String = ""
    ''' <summary> Message </summary>
    Public Property Message() As String
      Get
        Return myMessage
      End Get

      Set(ByVal Value As String)
        myMessage = Value
      End Set
    End Property

    Private myType As String = ""
    ''' <summary> Type </summary>
    Public Property Type() As String
      Get
        Return myType
      End Get

      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    Private myLinkButtonList As CLinkButtonList = New CLinkButtonList
    ''' <summary> LinkButtonList </summary>
    Public Property LinkButtonList() As CLinkButtonList
      Get
        Return myLinkButtonList
      End Get

      Set(ByVal Value As CLinkButtonList)
        myLinkButtonList = Value
      End Set
    End Property

    ''' <summary>
    ''' The property is spelled Autheintication, and the XML serializer uses the property name as
    ''' the element name, so renaming it changes the serialized form.
    ''' </summary>
    Private myAutheintication As CMiddleServerAuthentication = New CMiddleServerAuthentication
    ''' <summary> Autheintication </summary>
    Public Property Autheintication() As CMiddleServerAuthentication
      Get
        Return myAutheintication
      End Get

      Set(ByVal Value As CMiddleServerAuthentication)
        myAutheintication = Value
      End Set
    End Property

    ''' <summary> Copy  </summary>
    Public Function Copy() As CScreenInf
      Dim objInf As New CScreenInf
      With objInf
        ' Strings are immutable, so direct assignment is enough; only the link-button list and the
        ' authentication object need their own Copy.
        .ID = ID
        .Message = Message
        .Type = Type
        .LinkButtonList = LinkButtonList.Copy
        .Autheintication = Autheintication.Copy
      End With

      Return objInf
    End Function

    ''' <summary> Same object?  </summary>
    Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
      ' Follows the same rule as CMiddleServerInf.Equals: the argument must be non-Nothing, and
      ' the first mismatch ends the check.
      With objInfo
        If ID.Equals(.ID) = False Then Return False
        If Message.Equals(.Message) = False Then Return False
        If Type.Equals(.Type) = False Then Return False
        If LinkButtonList.Equals(.LinkButtonList) = False Then Return False
        If Autheintication.Equals(.Autheintication) = False Then Return False

        Return True
      End With
    End Function
  End Class

End Namespace
