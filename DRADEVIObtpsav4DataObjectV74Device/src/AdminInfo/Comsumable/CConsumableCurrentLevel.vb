' Holds a consumable's current level as two strings, a level value and a level state, and offers
' member-wise copying and comparison.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ' Member Variables
        Private myLevelPer As String
        Private myLevelState As String

        ' Properties
        ' Property
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

        ''' <summary>
        ''' Both members start empty, so Equals can call String.Equals without a Nothing check.
        ''' </summary>
        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub

        Public Function Copy() As CConsumableCurrentLevel
            Dim _obj As CConsumableCurrentLevel = New CConsumableCurrentLevel
            With Me
                ' Copies the string references. Because strings are immutable, the copy stays
                ' independent.
                _obj.LevelPer = .LevelPer
                _obj.LevelState = .LevelState
            End With

            Return _obj
        End Function

        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                ' The level is compared as text, not as a number, so "50" and "050" are unequal
                ' even if they name the same amount. The first mismatch returns False.
                If Me.LevelPer.Equals(.LevelPer) = False Then Return False
                If Me.LevelState.Equals(.LevelState) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
