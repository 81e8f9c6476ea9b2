' Keeps a consumable's current level as two strings, LevelPer and LevelState, serialized in the
' Comsumable XML namespace. Copy duplicates both, and Equals compares them as text, never as
' numbers.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Comsumable")> _
Public Class CConsumableCurrentLevel

#Region "Member"
    Private myLevelPer As String
    Private myLevelState As String

#End Region

    Public Sub New()
        myLevelPer = ""
        myLevelState = ""
    End Sub

#Region "Property"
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
#End Region


    ''' <summary>
    ''' Both fields are strings, so copying the references gives an independent object.
    ''' </summary>
    Public Function Copy() As CConsumableCurrentLevel
        Dim obj As CConsumableCurrentLevel = New CConsumableCurrentLevel()
        With obj
            .LevelPer = LevelPer
            .LevelState = LevelState
        End With
        Return obj
    End Function

    Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
        ' objInfo and both strings on this side must not be Nothing; because the comparison is
        ' textual, a LevelPer of "50" and one of "050" are unequal.
        With objInfo
            If Not LevelPer.Equals(.LevelPer) Then
                Return False
            End If
            If Not LevelState.Equals(.LevelState) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
