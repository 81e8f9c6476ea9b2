' Describes one hard disk with three strings, Name, Size and Used, and can copy or compare them.
' Size and Used are kept as text, so no arithmetic or unit conversion happens here. The fields
' start as empty strings, so Equals can call members on a new instance's values. CHardDiskList
' stores these objects and relies on Copy and Equals.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
''' <summary>
''' CHardDisk class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Storage")> _
Public Class CHardDisk

    ''' <summary>
    ''' Empty by default instead of Nothing, because Equals dereferences this value. Size and Used
    ''' follow the same rule.
    ''' </summary>
    Private myName As String = ""
    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    ''' <summary>
    ''' Text, not a number: no check ties it to Used or requires it to be numeric.
    ''' </summary>
    Private mySize As String = ""
    Public Property Size() As String
        Get
            Return Me.mySize
        End Get
        Set(ByVal Value As String)
            Me.mySize = Value
        End Set
    End Property

    Private myUsed As String = ""
    Public Property Used() As String
        Get
            Return Me.myUsed
        End Get
        Set(ByVal Value As String)
            Me.myUsed = Value
        End Set
    End Property
    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************
    Public Function Copy() As CHardDisk
        ' Assigns the three strings to a fresh object. Strings are immutable, so the copy stays
        ' independent.
        Dim newObject As CHardDisk = New CHardDisk()
        With newObject
            .Name = Me.Name
            .Size = Me.Size
            .Used = Me.Used
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
        ' objInfo must not be Nothing. The first differing field ends the check.
        With objInfo
            If Not (Me.Name.Equals(.Name)) Then
                Return False
            End If
            ' Compared as text, so Size "1024" and "1024 " (with a trailing space) differ although
            ' both show the same number.
            If Not (Me.Size.Equals(.Size)) Then
                Return False
            End If
            If Not (Me.Used.Equals(.Used)) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
