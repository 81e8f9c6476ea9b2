' Describes one hard disk by name, size and used amount, all kept as text exactly as received, for
' XML serialization and for handling inside CHardDiskList. Copy and the typed Equals each cover
' the three properties, and CHardDiskList's own Copy and Equals call them for each element.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Storage")> _
Public Class CHardDisk
    Private myName As String = ""
    Private mySize As String = ""
    Private myUsed As String = ""

    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property
    Public Property Size() As String
        Get
            Return mySize
        End Get
        Set(ByVal Value As String)
            mySize = Value
        End Set
    End Property
    Public Property Used() As String
        Get
            Return myUsed
        End Get
        Set(ByVal Value As String)
            myUsed = Value
        End Set
    End Property

    Public Function Copy() As CHardDisk
        Dim objRtn As CHardDisk

        objRtn = New CHardDisk
        With objRtn
            .Name = Name
            .Size = Size
            .Used = Used

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Sizes are compared as text, not numbers, so "1024" and "1024.0" count as different. objInfo
    ''' and this instance's properties must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
        With objInfo

            If Me.Name.Equals(.Name) = False Then
                Return False
            End If

            If Me.Size.Equals(.Size) = False Then
                Return False
            End If

            If Me.Used.Equals(.Used) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
