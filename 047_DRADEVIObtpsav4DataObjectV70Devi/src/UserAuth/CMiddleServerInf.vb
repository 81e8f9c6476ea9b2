' Holds the middle-server part of the user authentication settings as XML-serializable data.
' CMiddleServerInf bundles a language string, a list of middle-server controls and a CScreenInf,
' and CScreenInf holds screen text together with link buttons and authentication parameters. Every
' constructor fills each field with an empty string or a fresh child object, so Copy and Equals
' can call into the children as long as no setter has stored Nothing. Copy builds a deep copy by
' calling each child's own Copy, and Equals compares field by field, returning False at the first
' difference.
Imports System.Xml.Serialization

Namespace UserAuth

    ''' <summary>
    ''' XmlSerializer uses this namespace for the type, so the code that writes the XML and the code
    ''' that reads it must agree on it.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV70.Device.UserAuth")> _
    Public Class CMiddleServerInf
        Private myLanguage As String    '10.00
        Private myMiddleServerList As CMiddleServerList
        Private myScreenInf As CScreenInf
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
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
            Set(ByVal value As CScreenInf)
                myScreenInf = value
            End Set
        End Property

        ''' <summary>
        ''' Because every field is initialized, a new instance can be passed straight to Copy or
        ''' Equals. XmlSerializer also needs this public parameterless constructor.
        ''' </summary>
        Public Sub New()
            myLanguage = ""                                 '10.00
            myMiddleServerList = New CMiddleServerList()    '2012/09/20 追加
            myScreenInf = New CScreenInf()                  '2012/09/20 追加
        End Sub

        ''' <summary>
        ''' Language is assigned directly because strings are immutable. The two child objects are
        ''' duplicated through their own Copy, so the result shares no mutable object with this
        ''' instance. Both MiddleServerList and ScreenInf must be non-Nothing, or the Copy call
        ''' throws.
        ''' </summary>
        Public Overloads Function Copy() As CMiddleServerInf
            Dim objInfo As New CMiddleServerInf
            With Me
                objInfo.Language = Language     '10.00
                objInfo.MiddleServerList = MiddleServerList.Copy
                objInfo.ScreenInf = ScreenInf.Copy              '2012/09/20 追加

            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing, because its members are read without a check, and this
        ''' instance's Language must be non-Nothing too. The string comparison is ordinal and
        ''' case-sensitive, so "ja" and "JA" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            With objInfo
                If Not Language.Equals(.Language) Then Return False '10.00
                If Not MiddleServerList.Equals(.MiddleServerList) Then Return False
                If Not ScreenInf.Equals(.ScreenInf) Then Return False

            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Typed wrapper over CollectionBase. Each member casts to or from
    ''' Parameter.CMiddleServerControl, so the inner list receives only that type through these
    ''' methods.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV70.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' An index outside 0 to Count-1 throws from the underlying list. The cast fails if the
        ''' list holds some other type.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
            Get
                Return CType(List.Item(index), Parameter.CMiddleServerControl)
            End Get
            Set(ByVal value As Parameter.CMiddleServerControl)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Elements are copied with their own Copy and added in the same order, so the copy has the
        ''' same count and positions. A Nothing element would throw here.
        ''' </summary>
        Public Overloads Function Copy() As CMiddleServerList
            Dim objInfo As New CMiddleServerList
            For i As Integer = 0 To Count - 1
                objInfo.Add(Item(i).Copy)
            Next
            Return objInfo
        End Function
        ''' <summary>
        ''' The comparison is order-sensitive: two lists holding the same controls in a different
        ''' order are not equal. Count is checked first so the loop can index both lists with the
        ''' same i. For example, counts of 2 and 3 return False without comparing any element.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Count Then Return False
            With objInfo
                For i As Integer = 0 To Count - 1
                    If Not .Item(i).Equals(Item(i)) Then Return False
                Next
            End With
            Return True
        End Function
    End Class
    <XmlTypeAttribute(Namespace:="DataObjectV70.Device.UserAuth")> _
    Public Class CScreenInf
        Private myID As String
        Private myMessage As String
        Private myType As String
        Private myLinkButtonList As Parameter.CLinkButtonList
        Private myAutheintication As Parameter.CMiddleServerAuthentication
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Public Property LinkButtonList() As Parameter.CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As Parameter.CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property
        Public Property Autheintication() As Parameter.CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As Parameter.CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

        ''' <summary>
        ''' The three strings start as empty strings rather than Nothing, which lets Equals call
        ''' ID.Equals and the other string comparisons on a fresh instance without throwing.
        ''' </summary>
        Public Sub New()
            myID = ""
            myMessage = ""
            myType = ""
            myLinkButtonList = New Parameter.CLinkButtonList            '2012/12/21 ミドルサーバー認証処理追加
            myAutheintication = New Parameter.CMiddleServerAuthentication        '2012/09/20
        End Sub

        ''' <summary>
        ''' ID, Message and Type are shared as immutable strings. LinkButtonList and Autheintication
        ''' are copied through their own Copy, so both must be non-Nothing.
        ''' </summary>
        Public Overloads Function Copy() As CScreenInf
            Dim objInfo As New CScreenInf
            With Me
                objInfo.ID = ID
                objInfo.Message = Message
                objInfo.Type = Type
                objInfo.LinkButtonList = LinkButtonList.Copy                '2012/12/21 ミドルサーバー認証処理追加
                objInfo.Autheintication = Autheintication.Copy      '2012/09/20
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' The same preconditions apply as in CMiddleServerInf.Equals: objInfo and this instance's
        ''' three strings must be non-Nothing. The first field that differs returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo
                If Not ID.Equals(.ID) Then Return False
                If Not Message.Equals(.Message) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not LinkButtonList.Equals(.LinkButtonList) Then Return False      '2012/12/21 ミドルサーバー認証処理追加
                If Not Autheintication.Equals(.Autheintication) Then Return False   '2012/09/20
            End With
            Return True
        End Function

    End Class

End Namespace
