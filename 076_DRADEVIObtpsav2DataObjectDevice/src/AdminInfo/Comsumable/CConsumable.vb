' Describes one consumable entry with three strings and a nested CConsumableCurrentLevel, and is
' the element type held by CConsumableList. Copy copies the strings and clones the nested level
' through its own Copy. Equals compares the four values in order and delegates the nested one to
' CConsumableCurrentLevel.Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(NameSpace:="DataObject.Device.AdminInfo.Comsumable")> _
Public Class CConsumable

#Region "Variable"
    Private myName As String
    Private myCurrentLevel As CConsumableCurrentLevel
    Private myType As String
    Private myColor As String
#End Region

#Region "Public Property"
    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    Public Property CurrentLevel() As CConsumableCurrentLevel
        Get
            Return Me.myCurrentLevel
        End Get
        Set(ByVal Value As CConsumableCurrentLevel)
            Me.myCurrentLevel = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    Public Property Color() As String
        Get
            Return Me.myColor
        End Get
        Set(ByVal Value As String)
            Me.myColor = Value
        End Set
    End Property
#End Region

#Region "Constructor/Finalize"
    ''' <summary>
    ''' myCurrentLevel gets its own instance so that Copy and Equals can call through it straight
    ''' away.
    ''' </summary>
    Public Sub New()
        Me.myName = ""
        Me.myCurrentLevel = New CConsumableCurrentLevel
        Me.myType = ""
        Me.myColor = ""
    End Sub
#End Region

#Region "Public Method"
    Public Function Copy() As CConsumable
        Dim objNew As New CConsumable
        With objNew
            .Name = Me.Name
            ' The nested level is cloned, not shared, so changing the copy's LevelPer or
            ' LevelState leaves Me untouched.
            .CurrentLevel = Me.CurrentLevel.Copy
            .Type = Me.Type
            .Color = Me.Color
        End With

        Return objNew
    End Function

    ''' <summary>
    ''' Strings compare ordinally and case-sensitively, and objInfo must be non-Nothing. Because
    ''' Object.Equals is not overridden, list lookups such as CConsumableList.Contains do not use
    ''' this method.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
        With objInfo
            If (Me.Name.Equals(.Name) = False) Then
                Return False
            End If
            If (Me.CurrentLevel.Equals(.CurrentLevel) = False) Then
                Return False
            End If
            If (Me.Type.Equals(.Type) = False) Then
                Return False
            End If
            If (Me.Color.Equals(.Color) = False) Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
