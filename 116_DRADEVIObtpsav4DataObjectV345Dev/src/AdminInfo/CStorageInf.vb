' Bundles one storage record with a hard-disk list so both serialize together under the AdminInfo
' XML namespace. Copy and Equals pass the work on to each part's own Copy and Equals, so the depth
' of the copy and the strictness of the comparison come from those types.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo")> _
Public Class CStorageInf
    Private myStorage As Storage.CStorage
    Private myHardDiskList As Storage.CHardDiskList

    Public Property Storage() As Storage.CStorage
        Get
            Return myStorage
        End Get
        Set(ByVal Value As Storage.CStorage)
            myStorage = Value
        End Set
    End Property
    Public Property HardDiskList() As Storage.CHardDiskList
        Get
            Return myHardDiskList
        End Get
        Set(ByVal Value As Storage.CHardDiskList)
            myHardDiskList = Value
        End Set
    End Property

    ''' <summary>
    ''' Both parts start as empty objects so Copy and Equals can call into them without Nothing
    ''' checks. XmlSerializer also needs this parameterless constructor.
    ''' </summary>
    Public Sub New()
        myStorage = New Storage.CStorage
        myHardDiskList = New Storage.CHardDiskList
    End Sub

    ''' <summary>
    ''' The fresh parts made by New are thrown away and replaced by copies, so the result shares no
    ''' part objects with this instance.
    ''' </summary>
    Public Function Copy() As CStorageInf
        Dim cpy As New CStorageInf

        With cpy
            .Storage = Me.Storage.Copy
            .HardDiskList = Me.HardDiskList.Copy
        End With

        Return cpy
    End Function

    ''' <summary>
    ''' This is Overloads, not Overrides, so a call through an Object-typed argument gets plain
    ''' reference equality instead. An objInfo of Nothing makes the With member access throw.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        With objInfo
            If Not Me.Storage.Equals(.Storage) Then
                Return False
            End If
            If Not Me.HardDiskList.Equals(.HardDiskList) Then
                Return False
            End If
        End With

        Return True
    End Function


End Class
End Namespace
