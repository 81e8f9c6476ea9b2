' Holds a consumable's current level as two strings, a level value and a level state. Copy
' produces a separate instance, and Equals compares both strings exactly.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region "Xml Field"
        ''' <summary>
        ''' Kept as text and never parsed, so no range is enforced. Equals treats "50" and "050" as
        ''' different levels, and any text, including non-numeric text, is accepted.
        ''' </summary>
        Private myLevelPer As String = ""
        Private myLevelState As String = ""
#End Region

#Region "Xml Property"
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

        Public Function Copy() As CConsumableCurrentLevel

            Dim info As New CConsumableCurrentLevel
            With info
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return info
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. LevelPer is checked before LevelState, and the first
        ''' mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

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
    End Class

End Namespace
