' Holds one screen of the MiddleServer flow: an ID, a message, a screen type, a list of link
' buttons and the authentication data, each created empty at construction. Copy assigns the three
' strings directly and replaces the button list and the authentication object with their own Copy
' results. Equals compares the same five members in declaration order and returns False at the
' first difference.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace UserAuth

<XmlType([Namespace]:="DataObjectV422.Device.UserAuth")> _
Public Class CScreenInf

    ''' <summary>
    ''' IDを取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ID() As String
        Get
            Return myID
        End Get
        Set(ByVal value As String)
            myID = value
        End Set
    End Property
    ''' <summary>
    ''' The three string fields start as empty strings so Equals can call their Equals method
    ''' without null checks; Equals relies on them staying non-Nothing.
    ''' </summary>
    Private myID As String = ""


    ''' <summary>
    ''' メッセージを取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Message() As String
        Get
            Return myMessage
        End Get
        Set(ByVal value As String)
            myMessage = value
        End Set
    End Property
    Private myMessage As String = ""

    ''' <summary>
    ''' 画面の種類を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property
    Private myType As String = ""

    ''' <summary>
    ''' ボタンリストを取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LinkButtonList() As CLinkButtonList
        Get
            Return myLinkButtonList
        End Get
        Set(ByVal value As CLinkButtonList)
            myLinkButtonList = value
        End Set
    End Property
    Private myLinkButtonList As New CLinkButtonList

    ''' <summary>
    ''' MiddleServer認証用情報を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Autheintication() As CMiddleServerAuthentication
        Get
            Return myAutheintication
        End Get
        Set(ByVal value As CMiddleServerAuthentication)
            myAutheintication = value
        End Set
    End Property
    Private myAutheintication As New CMiddleServerAuthentication

    Public Sub New()
    End Sub

    Public Function Copy() As CScreenInf
        Dim objTarget As New CScreenInf

        With objTarget

            ' Strings are immutable, so sharing the same string instances with the copy is enough;
            ' only the two composite members need their own Copy.
            .ID = Me.ID
            .Message = Me.Message
            .Type = Me.Type
            .LinkButtonList = Me.LinkButtonList.Copy
            .Autheintication = Me.Autheintication.Copy

        End With

        Return objTarget
    End Function

    Public Function Equals(ByVal objInfo As CScreenInf) As Boolean

        With objInfo

            ' String.Equals here is ordinal and case-sensitive, so "ab" and "AB" differ. objInfo
            ' must be non-Nothing because its members are read directly.
            If Me.ID.Equals(.ID) = False Then
                Return False
            End If
            If Me.Message.Equals(.Message) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If
            ' Comparison is handed to each composite member's own Equals, so that member's rules
            ' decide the result here.
            If Me.LinkButtonList.Equals(.LinkButtonList) = False Then
                Return False
            End If
            If Me.Autheintication.Equals(.Autheintication) = False Then
                Return False
            End If

            Return True

        End With

    End Function


End Class
End Namespace
