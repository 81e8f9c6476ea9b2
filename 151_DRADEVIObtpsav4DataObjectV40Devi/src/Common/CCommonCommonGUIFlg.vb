' Holds five string flags for a common GUI: using common GUI, show save check, user checked, title
' and language. The constructor sets every field to an empty string. Copy moves the five values to
' a new instance, and the typed Equals compares them with String.Equals. These members are safe to
' call only while each of this instance's fields holds a string rather than Nothing.
Namespace Common
Public Class CCommonCommonGUIFlg

#Region "Define"
    ''' <summary>
    ''' Every field is a String, so flags and text are stored as text with no parsing or validation
    ''' in this class.
    ''' </summary>
    Private myUsingCommonGui As String 'Using common GUI
    Private myShowSaveCheck As String 'Show save check
    Private myUserChecked As String 'User checked
    Private myTitle As String 'Title
    Private myLanguage As String 'Language
#End Region

#Region "Property"

    'Using common GUI
    Public Property UsingCommonGui() As String
        Get
            Return Me.myUsingCommonGui
        End Get
        Set(ByVal value As String)
            Me.myUsingCommonGui = value
        End Set
    End Property

    'Show save check
    Public Property ShowSaveCheck() As String
        Get
            Return Me.myShowSaveCheck
        End Get
        Set(ByVal value As String)
            Me.myShowSaveCheck = value
        End Set
    End Property

    'User checked
    Public Property UserChecked() As String
        Get
            Return Me.myUserChecked
        End Get
        Set(ByVal value As String)
            Me.myUserChecked = value
        End Set
    End Property

    'Title
    Public Property Title() As String
        Get
            Return Me.myTitle
        End Get
        Set(ByVal value As String)
            Me.myTitle = value
        End Set
    End Property

    'Language
    Public Property Language() As String
        Get
            Return Me.myLanguage
        End Get
        Set(ByVal value As String)
            Me.myLanguage = value
        End Set
    End Property

#End Region

#Region "Construtor"
    ''' <summary>
    ''' Initialising each field to "" lets Copy and Equals call members on the fields of a new
    ''' instance without hitting Nothing.
    ''' </summary>
    Public Sub New()
        Me.myUsingCommonGui = ""
        Me.myShowSaveCheck = ""
        Me.myUserChecked = ""
        Me.myTitle = ""
        Me.myLanguage = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' String values are immutable, so assigning the same string to the new instance leaves the two
    ''' objects independent for later changes.
    ''' </summary>
    Public Function Copy() As CCommonCommonGUIFlg
        Dim objInfo As New CCommonCommonGUIFlg()
        With objInfo
            'Using common GUI
            .UsingCommonGui = Me.UsingCommonGui
            'Show save check
            .ShowSaveCheck = Me.ShowSaveCheck
            'User checked
            .UserChecked = Me.UserChecked
            'Title
            .Title = Me.Title
            'Language
            .Language = Me.Language
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Uses String.Equals(String), which compares ordinally. Case and spaces therefore matter: a
    ''' Title of "Scan" and one of "scan" are unequal. The first mismatch in declaration order
    ''' returns False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
        With objInfo
            'Using common GUI
            If Not Me.UsingCommonGui.Equals(.UsingCommonGui) Then
                Return False
            End If
            'Show save check
            If Not Me.ShowSaveCheck.Equals(.ShowSaveCheck) Then
                Return False
            End If
            'User checked
            If Not Me.UserChecked.Equals(.UserChecked) Then
                Return False
            End If
            'Title
            If Not Me.Title.Equals(.Title) Then
                Return False
            End If
            'Language
            If Not Me.Language.Equals(.Language) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
