' Describes one memory area by storage type, size and used amount, all as text, for XML
' serialization and for element-by-element handling in CRamList. Copy and the typed Equals both
' cover exactly these three properties, so CRamList's deep copy and comparison depend on them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Storage")> _
Public Class CRam
    Private myStorageType As String = ""
    Private mySize As String = ""
    Private myUsed As String = ""

    Public Property StorageType() As String
        Get
            Return myStorageType
        End Get
        Set(ByVal Value As String)
            myStorageType = Value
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

    Public Function Copy() As CRam
        Dim objRtn As CRam

        objRtn = New CRam
        With objRtn
            .StorageType = StorageType
            .Size = Size
            .Used = Used

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Compares the three strings ordinally, in order, and returns False at the first mismatch, so
    ''' "512" and "0512" differ. A Nothing argument or a Nothing property on this instance throws
    ''' instead of returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
        With objInfo

            If Me.StorageType.Equals(.StorageType) = False Then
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
