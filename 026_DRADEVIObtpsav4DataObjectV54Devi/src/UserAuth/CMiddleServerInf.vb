' Bundles a language string, a list of middle-server control entries and a screen description into
' one XML-serializable object. Copy builds an independent instance by calling Copy on the nested
' list and screen, and Equals compares the three parts in order and stops at the first difference.
' The fields start as an empty string and new objects, so a fresh instance has no Nothing parts
' unless a setter assigns one.
Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth")> _
Public Class CMiddleServerInf
    Private myLanguage As String = ""
    Private myMiddleServerList As CMiddleServerList = New CMiddleServerList
    Private myScreenInf As CScreenInf = New CScreenInf


    Public Property Language() As String
        Get
            Language = myLanguage
        End Get
        Set(ByVal value As String)
            myLanguage = value
        End Set
    End Property

    Public Property MiddleServerList() As CMiddleServerList
        Get
            MiddleServerList = myMiddleServerList
        End Get
        Set(ByVal value As CMiddleServerList)
            myMiddleServerList = value
        End Set
    End Property

    Public Property ScreenInf() As CScreenInf
        Get
            ScreenInf = myScreenInf

        End Get
        Set(ByVal value As CScreenInf)
            myScreenInf = value
        End Set
    End Property

    Public Function Copy() As CMiddleServerInf
        Dim [myClass] As CMiddleServerInf = New CMiddleServerInf
        With [myClass]
            .Language = Me.Language
            .MiddleServerList = Me.MiddleServerList.Copy()
            .ScreenInf = Me.ScreenInf.Copy()
        End With
        Copy = [myClass]
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, because its members are read without a check; Language is
    ''' compared with String.Equals, which is case-sensitive.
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
