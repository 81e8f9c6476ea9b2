' Holds a consumable's current level as two strings, a percentage-style value and a state, and
' serializes them to XML with no parsing. Copy and Equals treat both fields as plain text.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' Consumable current level information
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ''' <summary>
        ''' Because the level is text, Equals treats "50" and "050" as different values.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CConsumableCurrentLevel
            Dim retObj As New CConsumableCurrentLevel()
            With retObj
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' The comparison is case-sensitive and has no check for a Nothing argument.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
