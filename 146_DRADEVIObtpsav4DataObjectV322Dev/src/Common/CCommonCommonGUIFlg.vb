' Holds five GUI flag values as strings and supports copying and comparing them. Copy builds a new
' instance field by field, and Equals compares the same five fields in the same order. A field
' added to the class must be added to the constructor, Copy and Equals together, or copies will
' drop it and comparisons will ignore it.
Namespace Common
#Region "CCommonCommonGUIFlg"
    Public Class CCommonCommonGUIFlg

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every field starts as an empty string rather than Nothing, so a new instance can go
            ' straight into Equals, which calls String.Equals on each of its own fields.
            myUsingCommonGui = ""
            myShowSaveCheck = ""
            myUserChecked = ""
            myTitle = ""
            myLanguage = ""
        End Sub
#End Region

#Region "Property"

        ''' <summary>USING_COMMON_GUI</summary>
        Private myUsingCommonGui As String
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal value As String)
                myUsingCommonGui = value
            End Set
        End Property


        ''' <summary>SHOW_SAVE_CHECK</summary>
        Private myShowSaveCheck As String
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal value As String)
                myShowSaveCheck = value
            End Set
        End Property


        ''' <summary>USER_CHECKED</summary>
        Private myUserChecked As String
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal value As String)
                myUserChecked = value
            End Set
        End Property


        ''' <summary>TITLE</summary>
        Private myTitle As String
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal value As String)
                myTitle = value
            End Set
        End Property


        ''' <summary>LANGUAGE</summary>
        Private myLanguage As String
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonCommonGUIFlg</returns>
        Function Copy() As CCommonCommonGUIFlg
            Dim ret As New CCommonCommonGUIFlg
            With ret
                ' Strings are immutable in .NET, so assigning the same references gives an
                ' independent copy; setting a property on the copy later does not change the
                ' source.
                .UsingCommonGui = Me.UsingCommonGui
                .ShowSaveCheck = Me.ShowSaveCheck
                .UserChecked = Me.UserChecked
                .Title = Me.Title
                .Language = Me.Language
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' Declared with Overloads rather than Overrides, so this version runs only when the
            ' argument is typed as CCommonCommonGUIFlg; a call through Object uses the inherited
            ' Object.Equals. The first field that differs ends the comparison.
            With objInfo

                'UsingCommonGui  
                If UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Return False
                End If

                'ShowSaveCheck   
                If ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Return False
                End If

                'UserChecked
                If UserChecked.Equals(.UserChecked) = False Then
                    Return False
                End If

                'Title 
                If Title.Equals(.Title) = False Then
                    ' Reached, for example, when Title is "Menu" here and "menu" in objInfo, since
                    ' String.Equals compares ordinally and case-sensitively.
                    Return False
                End If

                'Language
                If Language.Equals(.Language) = False Then
                    Return False
                End If

            End With

            ' Reached only when all five fields matched.
            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
