' Describes one toner entry with five strings: Color, Exist, Status, TemporaryRescue and LevelPer.
' It supports field-by-field copying and comparison. Every value is stored and compared as text,
' LevelPer included, so no numeric parsing or range checks happen here. All backing fields start
' as empty strings, which keeps the Equals calls on this object's values working on a fresh
' instance. CTonerStatusList holds these objects and relies on Copy and Equals.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' CTonerStatus class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class CTonerStatus
    ''' <summary>
    ''' Empty by default instead of Nothing. Equals calls a method on each of these five values.
    ''' </summary>
    Private myColor As String = ""
    Public Property Color() As String
        Get
            Return Me.myColor
        End Get
        Set(ByVal Value As String)
            Me.myColor = Value
        End Set
    End Property

    Private myExist As String = ""
    Public Property Exist() As String
        Get
            Return Me.myExist
        End Get
        Set(ByVal Value As String)
            Me.myExist = Value
        End Set
    End Property

    Private myStatus As String = ""
    Public Property Status() As String
        Get
            Return Me.myStatus
        End Get
        Set(ByVal Value As String)
            Me.myStatus = Value
        End Set
    End Property

    Private myTemporaryRescue As String = ""
    Public Property TemporaryRescue() As String
        Get
            Return Me.myTemporaryRescue
        End Get
        Set(ByVal Value As String)
            Me.myTemporaryRescue = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string. No check limits it to a number or a range, so any text set here is stored
    ''' as-is.
    ''' </summary>
    Private myLevelPer As String = ""
    Public Property LevelPer() As String
        Get
            Return Me.myLevelPer
        End Get
        Set(ByVal Value As String)
            Me.myLevelPer = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CTonerStatus
        ' Builds an independent object by assigning all five strings. Strings are immutable, so
        ' sharing the references is enough.
        Dim newObject As CTonerStatus = New CTonerStatus()
        With newObject
            .Color = Me.Color
            .Exist = Me.Exist
            .Status = Me.Status
            .TemporaryRescue = Me.TemporaryRescue
            .LevelPer = Me.LevelPer
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
        ' objInfo must not be Nothing, because its members are read through With without a check.
        With objInfo
            If Not (Me.Color.Equals(.Color)) Then
                Return False
            End If
            If Not (Me.Exist.Equals(.Exist)) Then
                Return False
            End If
            If Not (Me.Status.Equals(.Status)) Then
                Return False
            End If
            If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then
                Return False
            End If
            ' Compared as text, not as a number, so LevelPer "50" and "050" are unequal even
            ' though they hold the same amount.
            If Not (Me.LevelPer.Equals(.LevelPer)) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
