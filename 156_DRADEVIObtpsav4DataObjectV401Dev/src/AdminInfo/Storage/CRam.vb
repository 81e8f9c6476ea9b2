' Holds one memory entry as three strings serialized under the
' DataObjectV401.Device.AdminInfo.Storage namespace. CRamList holds these entries and relies on
' Copy and Equals to duplicate and compare each one.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Storage")> _
Public Class CRam

#Region "Const"

#End Region

#Region "Variable"
    Public Property StorageType() As String
        Get
            Return myStorageType
        End Get
        Set(ByVal Value As String)
            myStorageType = Value
        End Set
    End Property
    Private myStorageType As String = ""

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
    ''' Sets every field to an empty string, so Equals can call String.Equals on all three without a
    ''' Nothing check.
    ''' </summary>
    Public Sub New()
        myStorageType = ""
        mySize = ""
        myUsed = ""
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CRam
        Dim objCopy As New CRam
        With objCopy
            .StorageType = Me.StorageType
            .Size = Me.Size
            .Used = Me.Used
        End With
        Return objCopy
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Compares StorageType, then Size, then Used as ordinal strings and returns False at the first
    ''' difference. The argument must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
        Dim obj As CRam = objInfo

        If StorageType.Equals(obj.StorageType) = False Then Return False
        If Size.Equals(obj.Size) = False Then Return False
        If Used.Equals(obj.Used) = False Then Return False

        Return True
    End Function

#End Region
End Class
End Namespace
