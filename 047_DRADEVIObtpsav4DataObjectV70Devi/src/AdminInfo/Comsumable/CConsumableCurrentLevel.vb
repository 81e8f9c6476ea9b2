' Holds a current level as two strings, a level value and a level state, with a value Copy and a
' text-based Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region " Field "
        ''' <summary>
        ''' The level is kept as text, not a number. Equals compares exact strings, so a LevelPer of
        ''' "5" and one of "05" are unequal even though they read the same as numbers.
        ''' </summary>
        Private myLevelPer As String = ""
        Private myLevelState As String = ""
#End Region

#Region " Prop "
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CConsumableCurrentLevel
            Dim objResult As CConsumableCurrentLevel = New CConsumableCurrentLevel()
            objResult.LevelPer = Me.LevelPer
            objResult.LevelState = Me.LevelState

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' objInfo must not be Nothing. LevelPer is checked first, and a mismatch there returns
            ' False without looking at LevelState.
            With objInfo
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return False
                End If
                If Me.LevelState.Equals(.LevelState) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
