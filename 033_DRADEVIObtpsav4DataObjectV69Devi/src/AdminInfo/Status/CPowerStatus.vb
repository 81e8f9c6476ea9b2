' Holds three power-related strings, SubPower, Sleep and LowPower, and can copy or compare them.
' They are stored as text, with no mapping to flags or enums. Each field starts as an empty
' string, so Equals can call members on a new instance's values. Copy assigns all three into a
' fresh object. Equals checks them in order and returns at the first difference.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status
''' <summary>
''' CPowerStatus class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Status")> _
Public Class CPowerStatus
    ''' <summary>
    ''' Empty by default rather than Nothing, because Equals dereferences this value on the
    ''' receiving object. The other two fields follow the same rule.
    ''' </summary>
    Private mySubPower As String = ""
    Public Property SubPower() As String
        Get
            Return Me.mySubPower
        End Get
        Set(ByVal Value As String)
            Me.mySubPower = Value
        End Set
    End Property

    Private mySleep As String = ""
    Public Property Sleep() As String
        Get
            Return Me.mySleep
        End Get
        Set(ByVal Value As String)
            Me.mySleep = Value
        End Set
    End Property

    Private myLowPower As String = ""
    Public Property LowPower() As String
        Get
            Return Me.myLowPower
        End Get
        Set(ByVal Value As String)
            Me.myLowPower = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************
    Public Function Copy() As CPowerStatus
        ' String references can be shared because strings are immutable. Changes through either
        ' object's setters stay independent.
        Dim newObject As CPowerStatus = New CPowerStatus()
        With newObject
            .SubPower = Me.SubPower
            .Sleep = Me.Sleep
            .LowPower = Me.LowPower
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
        ' objInfo must not be Nothing, because With reads its members without checking.
        ' String.Equals here is ordinal and case-sensitive.
        With objInfo
            If Not (Me.SubPower.Equals(.SubPower)) Then
                Return False
            End If
            If Not (Me.Sleep.Equals(.Sleep)) Then
                Return False
            End If
            If Not (Me.LowPower.Equals(.LowPower)) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
