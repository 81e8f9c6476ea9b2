' Holds five string settings for a common GUI: whether it is in use, whether a save check is
' shown, whether the user checked, a title and a language. All five start as empty strings. Copy
' duplicates them into a new instance and Equals compares them one by one with String.Equals. No
' code here interprets the values; they are stored and compared as plain text, so "1" and "True"
' count as different.
Namespace Common
    ''' <summary>
    ''' CommonGUI flags
    ''' </summary>
    Public Class CCommonCommonGUIFlg

#Region "Attribute"

        ''' <summary>
        ''' Using CommonGUI
        ''' </summary>
        Private myUsingCommonGui As String = ""
        ''' <summary>
        ''' Save  Check 표시 설정
        ''' </summary>
        Private myShowSaveCheck As String = ""
        ''' <summary>
        ''' User checked
        ''' </summary>
        Private myUserChecked As String = ""
        ''' <summary>
        ''' Title
        ''' </summary>
        Private myTitle As String = ""
        ''' <summary>
        ''' Language
        ''' </summary>
        Private myLanguage As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' Using CommonGUI
        ''' </summary>
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                ' The setter stores any value, including Nothing. A Nothing here would make Equals
                ' throw when it calls Me.UsingCommonGui.Equals.
                myUsingCommonGui = Value
            End Set
        End Property
        ''' <summary>
        ''' Save  Check 표시 설정
        ''' </summary>
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' User checked
        ''' </summary>
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property
        ''' <summary>
        ''' Title
        ''' </summary>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property
        ''' <summary>
        ''' Language
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            ' Plain assignment copies the strings safely because .NET strings are immutable, so
            ' the two objects cannot change each other's text.
            Dim objcomflg As New CCommonCommonGUIFlg
            With objcomflg
                .UsingCommonGui = Me.UsingCommonGui
                .ShowSaveCheck = Me.ShowSaveCheck
                .UserChecked = Me.UserChecked
                .Title = Me.Title
                .Language = Me.Language
            End With
            Copy = objcomflg
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' objInfo must not be Nothing. String.Equals is ordinal and case-sensitive, so "ja"
            ' and "JA" differ. A Nothing field on this side throws, while Nothing on objInfo's
            ' side just compares unequal.
            With objInfo
                If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.UserChecked.Equals(.UserChecked) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.Title.Equals(.Title) = False Then
                    Equals = False
                    Exit Function
                End If
                ' Language is checked last, so it is compared only after UsingCommonGui,
                ' ShowSaveCheck, UserChecked and Title all matched.
                If Me.Language.Equals(.Language) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            ' Reached only when all five strings matched.
            Equals = True
        End Function
#End Region


    End Class

End Namespace
