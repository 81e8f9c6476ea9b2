' Bundles the data for the MiddleServer authentication flow: a language string, a list of
' MiddleServer entries and the screen information. Copy builds a new instance with the same
' language and the objects returned by the list's and the screen's own Copy. Equals checks
' language, list and screen in that order and stops at the first difference.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth
<XmlType([Namespace]:="DataObjectV422.Device.UserAuth")> _
Public Class CMiddleServerInf
    ''' <summary>
    ''' 言語を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal value As String)
            myLanguage = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty string so Equals can call Language.Equals without a null check; the
    ''' comparison is ordinal and case-sensitive.
    ''' </summary>
    Dim myLanguage As String = ""

    ''' <summary>
    ''' MiddleServer一覧を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MiddleServerList() As CMiddleServerList
        Get
            Return myMiddleServerList
        End Get
        Set(ByVal value As CMiddleServerList)
            myMiddleServerList = value
        End Set
    End Property
    Private myMiddleServerList As New CMiddleServerList

    ''' <summary>
    ''' MiddleServer用画面情報を取得または設定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ScreenInf() As CScreenInf
        Get
            Return myScreenInf
        End Get
        Set(ByVal value As CScreenInf)
            myScreenInf = value
        End Set
    End Property
    Private myScreenInf As New CScreenInf

    Public Sub New()
    End Sub

    Public Function Copy() As CMiddleServerInf
        Dim objTarget As New CMiddleServerInf


        With objTarget

            .Language = Me.Language
            .MiddleServerList = Me.MiddleServerList.Copy()
            .ScreenInf = Me.ScreenInf.Copy()

        End With

        Return objTarget
    End Function

    Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean

        With objInfo

            If Me.Language.Equals(.Language) = False Then
                Return False
            End If
            ' CMiddleServerList.Equals compares element by element in index order, so the same
            ' servers in a different order count as different, and a list of another length fails
            ' at once.
            If Me.MiddleServerList.Equals(.MiddleServerList) = False Then
                Return False
            End If
            If Me.ScreenInf.Equals(.ScreenInf) = False Then
                Return False
            End If

            Return True

        End With

    End Function

End Class
End Namespace
