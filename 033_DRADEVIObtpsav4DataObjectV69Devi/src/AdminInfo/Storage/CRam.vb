' Describes one RAM entry with three strings, StorageType, Size and Used, and supports
' field-by-field copying and comparison. Size and Used stay as text, so nothing here adds, checks
' or converts them. Each backing field starts empty, so Equals can call members on a new
' instance's values. Copy fills a fresh object. Equals checks StorageType, then Size, then Used,
' and returns at the first difference.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
''' <summary>
''' CRam class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Storage")> _
Public Class CRam

    ''' <summary>
    ''' Empty by default rather than Nothing, because Equals calls a method on this value. Size and
    ''' Used follow the same rule.
    ''' </summary>
    Private myStorageType As String = ""
    Public Property StorageType() As String
        Get
            Return Me.myStorageType
        End Get
        Set(ByVal Value As String)
            Me.myStorageType = Value
        End Set
    End Property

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

    Public Function Copy() As CRam
        ' Copies the three strings into a new object. Sharing string references cannot link the
        ' two objects, because strings are immutable.
        Dim newObject As CRam = New CRam()
        With newObject
            .StorageType = Me.StorageType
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

    Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
        ' objInfo must not be Nothing. Each field is matched ordinally and case-sensitively.
        With objInfo
            If Not (Me.StorageType.Equals(.StorageType)) Then
                Return False
            End If
            If Not (Me.Size.Equals(.Size)) Then
                Return False
            End If
            ' Compared as text: Used "10" and "10.0" are unequal even though they hold the same
            ' amount.
            If Not (Me.Used.Equals(.Used)) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
