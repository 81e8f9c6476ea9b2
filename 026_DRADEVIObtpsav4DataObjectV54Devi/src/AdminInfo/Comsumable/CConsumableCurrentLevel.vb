' Holds a consumable's current level as two strings, a level value and a state. Copy produces a
' field-for-field duplicate, and Equals compares both strings with exact, case-sensitive equality.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' Column CurrentLevel
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region "Field"

        ''' <summary>
        ''' LevelPer is text, not a number, and no range or numeric format is checked, so "50",
        ''' "50.0" and "" are all accepted and all distinct.
        ''' </summary>
        Private myLevelPer As String
        Private myLevelState As String

#End Region

#Region "Properties"

        Public Property LevelPer() As String
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
            Get
                Return myLevelPer
            End Get
        End Property


        Public Property LevelState() As String
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
            Get
                Return myLevelState
            End Get
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Empty strings give Equals non-Nothing values on a new instance, so two freshly built
        ''' objects compare equal.
        ''' </summary>
        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel

            Dim objInfo As New CConsumableCurrentLevel
            With objInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                ' LevelPer is checked first and a mismatch returns at once, so LevelState is
                ' compared only when the levels match.
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If

                If Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region
    End Class

End Namespace
