' Holds five strings for common-GUI handling (UsingCommonGui, ShowSaveCheck, UserChecked, Title
' and Language), with methods to duplicate and compare them. Every field starts as an empty string
' and is copied and compared as plain text, with no parsing of flag values, so any string is
' accepted and kept as given. Copy and Equals cover the same five fields in declaration order.
Namespace Common
''' <summary>
''' CommonGUIFlg
''' </summary>
''' <remarks></remarks>
Public Class CCommonCommonGUIFlg

#Region "プロパティ"

    ''' <summary>
    ''' UsingCommonGui
    ''' </summary>
    ''' <remarks></remarks>
    Private myUsingCommonGui As String = ""
    ''' <summary>
    ''' UsingCommonGui
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UsingCommonGui() As String
        Get
            Return Me.myUsingCommonGui
        End Get
        Set(ByVal Value As String)
            Me.myUsingCommonGui = Value
        End Set
    End Property

    ''' <summary>
    ''' ShowSaveCheck
    ''' </summary>
    ''' <remarks></remarks>
    Private myShowSaveCheck As String = ""
    ''' <summary>
    ''' ShowSaveCheck
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ShowSaveCheck() As String
        Get
            Return Me.myShowSaveCheck
        End Get
        Set(ByVal Value As String)
            Me.myShowSaveCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' UserChecked
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserChecked As String = ""
    ''' <summary>
    ''' UserChecked
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UserChecked() As String
        Get
            Return Me.myUserChecked
        End Get
        Set(ByVal Value As String)
            Me.myUserChecked = Value
        End Set
    End Property

    ''' <summary>
    ''' Title
    ''' </summary>
    ''' <remarks></remarks>
    Private myTitle As String = ""
    ''' <summary>
    ''' Title
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Title() As String
        Get
            Return Me.myTitle
        End Get
        Set(ByVal Value As String)
            Me.myTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' Language
    ''' </summary>
    ''' <remarks></remarks>
    Private myLanguage As String = ""
    ''' <summary>
    ''' Language
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Language() As String
        Get
            Return Me.myLanguage
        End Get
        Set(ByVal Value As String)
            Me.myLanguage = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonCommonGUIFlg

        ' Strings are immutable, so assigning each one across gives a copy that later setter calls
        ' on the source don't affect.
        Dim cls As New CCommonCommonGUIFlg

        With cls
            .UsingCommonGui = Me.UsingCommonGui
            .ShowSaveCheck = Me.ShowSaveCheck
            .UserChecked = Me.UserChecked
            .Title = Me.Title
            .Language = Me.Language
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean

        ' Compares the five strings in declaration order with ordinal, case-sensitive
        ' String.Equals and returns False at the first mismatch, so flag values "True" and "true"
        ' count as different.
        With objInfo
            ' Throws NullReferenceException if this instance's UsingCommonGui was set to Nothing,
            ' and the same holds for each later field and for objInfo itself.
            If Not (Me.UsingCommonGui.Equals(.UsingCommonGui)) Then
                Return False
            End If
            If Not (Me.ShowSaveCheck.Equals(.ShowSaveCheck)) Then
                Return False
            End If
            If Not (Me.UserChecked.Equals(.UserChecked)) Then
                Return False
            End If
            If Not (Me.Title.Equals(.Title)) Then
                Return False
            End If
            If Not (Me.Language.Equals(.Language)) Then
                Return False
            End If
        End With

        ' Reached only when all five strings match exactly.
        Return True

    End Function

#End Region


End Class
End Namespace
