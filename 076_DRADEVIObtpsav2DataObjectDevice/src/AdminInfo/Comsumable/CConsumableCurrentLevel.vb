' Holds a consumable's level as two strings, LevelPer and LevelState, kept as text without
' parsing, with value copy and exact equality for use inside CConsumable.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(NameSpace:="DataObject.Device.AdminInfo.Comsumable")> _
Public Class CConsumableCurrentLevel

#Region "Variable"
    Private myLevelPer As String
    Private myLevelState As String
#End Region

#Region "Public Property"
    Public Property LevelPer() As String
        Get
            Return Me.myLevelPer
        End Get
        Set(ByVal Value As String)
            Me.myLevelPer = Value
        End Set
    End Property

    Public Property LevelState() As String
        Get
            Return Me.myLevelState
        End Get
        Set(ByVal Value As String)
            Me.myLevelState = Value
        End Set
    End Property
#End Region

#Region "Constructor/Finalize"
    ''' <summary>
    ''' Empty defaults keep Equals from failing on a fresh instance.
    ''' </summary>
    Public Sub New()
        Me.myLevelPer = ""
        Me.myLevelState = ""
    End Sub

#End Region

#Region "Public Method"
    ''' <summary>
    ''' Assigning the strings is enough for an independent copy because strings are immutable.
    ''' </summary>
    Public Function Copy() As CConsumableCurrentLevel
        Dim objNew As New CConsumableCurrentLevel
        With objNew
            .LevelPer = Me.LevelPer
            .LevelState = Me.LevelState
        End With
        Return objNew
    End Function

    ''' <summary>
    ''' Both strings must match exactly, ordinal and case-sensitive, so a LevelPer of 50 and one of
    ''' 050 differ as text; objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
        With objInfo
            If (Me.LevelPer.Equals(.LevelPer) = False) Then
                Return False
            End If
            If (Me.LevelState.Equals(.LevelState) = False) Then
                Return False
            End If

        End With
        Return True
    End Function

#End Region
End Class
End Namespace
