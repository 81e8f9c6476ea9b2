' Holds five text settings for a GUI, including flag-like values that are stored as strings rather
' than Booleans. Copy returns an independent duplicate, and Equals compares all five strings in
' declaration order.
Namespace Common
    Public Class CCommonCommonGUIFlg

        ''' <summary>
        ''' Every field starts as an empty string. Two new instances therefore compare equal, and
        ''' Equals never meets Nothing unless a caller assigns it.
        ''' </summary>
        Private myUsingCommonGui As String = ""
        Public Property UsingCommonGui() As String
            Set(ByVal value As String)
                myUsingCommonGui = value
            End Set
            Get
                Return myUsingCommonGui
            End Get
        End Property

        Private myShowSaveCheck As String = ""
        Public Property ShowSaveCheck() As String
            Set(ByVal value As String)
                myShowSaveCheck = value
            End Set
            Get
                Return myShowSaveCheck
            End Get
        End Property

        Private myUserChecked As String = ""
        Public Property UserChecked() As String
            Set(ByVal value As String)
                myUserChecked = value
            End Set
            Get
                Return myUserChecked
            End Get
        End Property

        Private myTitle As String = ""
        Public Property Title() As String
            Set(ByVal value As String)
                myTitle = value
            End Set
            Get
                Return myTitle
            End Get
        End Property

        Private myLanguage As String = ""
        Public Property Language() As String
            Set(ByVal value As String)
                myLanguage = value
            End Set
            Get
                Return myLanguage
            End Get
        End Property


        ''' <summary>
        ''' Copying string references is enough because strings are immutable, so the duplicate
        ''' changes independently of this one.
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim cpyCCommonGUIFlg As CCommonCommonGUIFlg = New CCommonCommonGUIFlg
            cpyCCommonGUIFlg.UsingCommonGui = Me.UsingCommonGui
            cpyCCommonGUIFlg.ShowSaveCheck = Me.ShowSaveCheck
            cpyCCommonGUIFlg.UserChecked = Me.UserChecked
            cpyCCommonGUIFlg.Title = Me.Title
            cpyCCommonGUIFlg.Language = Me.Language
            Copy = cpyCCommonGUIFlg
        End Function
        ''' <summary>
        ''' Compares ordinally, so flag text such as "True" and "true" counts as different, and the
        ''' first unequal field returns False. A Nothing argument, or a property on Me set to
        ''' Nothing, throws NullReferenceException. The method does not override Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            With objInfo
                If Not Me.UsingCommonGui.Equals(.UsingCommonGui) Then
                    Return False
                End If
                If Not Me.ShowSaveCheck.Equals(.ShowSaveCheck) Then
                    Return False
                End If
                If Not Me.UserChecked.Equals(.UserChecked) Then
                    Return False
                End If
                If Not Me.Title.Equals(.Title) Then
                    Return False
                End If
                If Not Me.Language.Equals(.Language) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
