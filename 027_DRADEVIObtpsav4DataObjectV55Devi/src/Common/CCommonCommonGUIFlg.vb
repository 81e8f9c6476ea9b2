' Groups five string settings, each starting as an empty string. Copy duplicates all five into a
' new object and Equals requires every one to match exactly. A property added to the class has to
' be added to both methods, or copies will lose it and comparisons will ignore it.
Namespace Common
    Public Class CCommonCommonGUIFlg
#Region "メンバー変数・プロパティ"
        ''' <summary>
        ''' Values are kept as text, not Boolean, so "True", "true" and "1" are three distinct
        ''' values to Equals.
        ''' </summary>
        Private myUsingCommonGui As String = ""
        Public Property UsingCommonGui() As String
            Get
                Return Me.myUsingCommonGui
            End Get
            Set(ByVal value As String)
                Me.myUsingCommonGui = value
            End Set
        End Property
        Private myShowSaveCheck As String = ""
        Public Property ShowSaveCheck() As String
            Get
                Return Me.myShowSaveCheck
            End Get
            Set(ByVal value As String)
                Me.myShowSaveCheck = value
            End Set
        End Property
        Private myUserChecked As String = ""
        Public Property UserChecked() As String
            Get
                Return Me.myUserChecked
            End Get
            Set(ByVal value As String)
                Me.myUserChecked = value
            End Set
        End Property
        Private myTitle As String = ""
        Public Property Title() As String
            Get
                Return Me.myTitle
            End Get
            Set(ByVal value As String)
                Me.myTitle = value
            End Set
        End Property
        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The constructor leaves every field empty and each assignment below replaces one; leaving
        ''' a line out would make that property empty in the copy.
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim objCopy As New CCommonCommonGUIFlg()
            With objCopy
                .UsingCommonGui = Me.UsingCommonGui
                .ShowSaveCheck = Me.ShowSaveCheck
                .UserChecked = Me.UserChecked
                .Title = Me.Title
                .Language = Me.Language
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Properties are checked in declaration order and the first difference returns False, so
        ''' two objects differing only in Language still pass through the four earlier comparisons.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) _
                                            As [Boolean]
            With objInfo
                If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Return False
                End If
                If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Return False
                End If
                If Me.UserChecked.Equals(.UserChecked) = False Then
                    Return False
                End If
                If Me.Title.Equals(.Title) = False Then
                    Return False
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
