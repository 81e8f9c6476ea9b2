' Keeps LevelPer and LevelState as strings, with Copy and Equals handling both fields.
Namespace Common
    ''' <summary>
    ''' XmlSerializer uses CurrentLevel as this type's XML name, so the class name can change
    ''' without altering the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="CurrentLevel")> _
    Public Class CCommonPaperCurrentLevel
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Set(ByVal value As String)
                myLevelPer = value
            End Set
            Get
                Return myLevelPer
            End Get
        End Property
        Private myLevelState As String = ""
        Public Property LevelState() As String
            Set(ByVal value As String)
                myLevelState = value
            End Set
            Get
                Return myLevelState
            End Get
        End Property

        ''' <summary>
        ''' A new instance gets the same immutable strings, so the copy can be changed without
        ''' affecting this one.
        ''' </summary>
        Public Function Copy() As CCommonPaperCurrentLevel
            Dim cpyCCommonPaperCurrentLevel As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel
            cpyCCommonPaperCurrentLevel.LevelPer = Me.LevelPer
            cpyCCommonPaperCurrentLevel.LevelState = Me.LevelState

            Copy = cpyCCommonPaperCurrentLevel
        End Function
        ''' <summary>
        ''' Compares LevelPer, then LevelState, ordinally; "High" and "high" are unequal. It stops
        ''' at the first difference and throws NullReferenceException for a Nothing argument.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
                If Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
