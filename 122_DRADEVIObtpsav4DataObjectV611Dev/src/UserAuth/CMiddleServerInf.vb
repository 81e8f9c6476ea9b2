' Holds a language string, a middle-server list and screen information, and gives them value-style
' copy and comparison. The constructor sets the string to empty and creates both child objects, so
' Copy and Equals can call straight into the children without null checks. Each child then copies
' or compares its own contents.
Imports System.Xml.Serialization

Namespace UserAuth

    <XmlType(Namespace:="DataObjectV611.Device.UserAuth")> _
    Public Class CMiddleServerInf
        Private myLanguage As String
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Private myMiddleServerList As CMiddleServerList
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property

        Private myScreenInf As CScreenInf
        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

        Public Sub New()
            myLanguage = ""
            myMiddleServerList = New CMiddleServerList
            myScreenInf = New CScreenInf
        End Sub

        ''' <summary>
        ''' Deep copy. The string is assigned directly, which is enough because strings are
        ''' immutable. The list and screen objects are rebuilt through their own Copy methods, so
        ''' changes to the copy do not reach this instance.
        ''' </summary>
        Public Function Copy() As CMiddleServerInf
            Dim objInfo As New CMiddleServerInf

            With objInfo
                .Language = Me.Language
                .MiddleServerList = Me.MiddleServerList.Copy
                .ScreenInf = Me.ScreenInf.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so calls typed as Object still compare
        ''' references. Language is compared case-sensitively. objInfo and this instance's members
        ''' must be non-Nothing, as the constructor leaves them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            With objInfo
                If Me.Language.Equals(.Language) = False Then Return False
                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then Return False
                If Me.ScreenInf.Equals(.ScreenInf) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
