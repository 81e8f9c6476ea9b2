' Holds one disk entry as three strings serialized under the
' DataObjectV401.Device.AdminInfo.Storage namespace. CHardDiskList stores these entries, calls
' Copy on each one to copy the list, and uses Equals to compare entries position by position.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Storage")> _
Public Class CHardDisk

#Region "Const"

#End Region

#Region "Variable"
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property
    Private myName As String = ""

    Public Property Size() As String
        Get
            Return mySize
        End Get
        Set(ByVal Value As String)
            mySize = Value
        End Set
    End Property
    Private mySize As String = ""

    Public Property Used() As String
        Get
            Return myUsed
        End Get
        Set(ByVal Value As String)
            myUsed = Value
        End Set
    End Property
    Private myUsed As String = ""
#End Region

#Region "Generate Method"
    ''' <summary>
    ''' Sets all three fields to empty strings, so a new entry never holds Nothing.
    ''' </summary>
    Public Sub New()
        myName = ""
        mySize = ""
        myUsed = ""
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CHardDisk
        Dim objCopy As New CHardDisk
        With objCopy
            .Name = Me.Name
            .Size = Me.Size
            .Used = Me.Used
        End With
        Return objCopy
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Checks Name, Size and Used in order with ordinal string comparison, stopping at the first
    ''' mismatch. The argument and Me's properties must not be Nothing. Size "100" and "100 " count
    ''' as different.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
        Dim obj As CHardDisk = objInfo

        If Name.Equals(obj.Name) = False Then Return False
        If Size.Equals(obj.Size) = False Then Return False
        If Used.Equals(obj.Used) = False Then Return False

        Return True
    End Function
#End Region
End Class
End Namespace
