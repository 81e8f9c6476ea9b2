' Holds five string settings for a common GUI, each starting empty. Copy duplicates all five, and
' Equals compares them in declaration order with ordinal, case-sensitive String.Equals.
Namespace Common
Public Class CCommonCommonGUIFlg

    Private myUsingCommonGui As String
    Private myShowSaveCheck As String
    Private myUserChecked As String
    Private myTitle As String
    Private myLanguage As String

    Public Property UsingCommonGui() As String
        Get
            Return myUsingCommonGui
        End Get
        Set(ByVal Value As String)
            Me.myUsingCommonGui = Value
        End Set
    End Property

    Public Property ShowSaveCheck() As String
        Get
            Return myShowSaveCheck
        End Get
        Set(ByVal Value As String)
            Me.myShowSaveCheck = Value
        End Set
    End Property

    Public Property UserChecked() As String
        Get
            Return myUserChecked
        End Get
        Set(ByVal Value As String)
            Me.myUserChecked = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return myTitle
        End Get
        Set(ByVal Value As String)
            Me.myTitle = Value
        End Set
    End Property

    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal Value As String)
            Me.myLanguage = Value
        End Set
    End Property

#Region "初期化メソッド"
    ''' <summary>
    ''' Starting every string as "" lets Equals call String.Equals on this side without a Nothing
    ''' check. A property later set to Nothing would raise NullReferenceException there.
    ''' </summary>
    Public Sub New()
        Me.myUsingCommonGui = ""
        Me.myShowSaveCheck = ""
        Me.myUserChecked = ""
        Me.myTitle = ""
        Me.myLanguage = ""
    End Sub
#End Region

#Region "データ複製用メソッド"
    ''' <summary>
    ''' Copying the string references is enough, because .NET strings are immutable and the copy and
    ''' the original cannot affect each other through them.
    ''' </summary>
    Public Function Copy() As CCommonCommonGUIFlg
        Dim objInfo As New CCommonCommonGUIFlg
        With objInfo
            .UsingCommonGui = Me.UsingCommonGui
            .ShowSaveCheck = Me.ShowSaveCheck
            .UserChecked = Me.UserChecked
            .Title = Me.Title
            .Language = Me.Language
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' String.Equals(String) compares ordinally and case-sensitively, so "ja" and "JA" differ. A
    ''' Nothing value on objInfo's side only makes that comparison False, but objInfo itself must
    ''' not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
        With objInfo
            If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then Return False
            If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then Return False
            If Me.UserChecked.Equals(.UserChecked) = False Then Return False
            If Me.Title.Equals(.Title) = False Then Return False
            If Me.Language.Equals(.Language) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
