' Holds the storage part of the admin information in two serializable classes: CStorageInf owns a
' CStorage and a CHardDiskList, and CStorage owns a CRamList. Copy on the outer class calls Copy
' on each member. CStorage.Copy then calls CRamList.Copy, which builds a new list from each
' entry's own Copy. Equals follows the same path and returns False at the first member that
' differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage

Namespace AdminInfo.Storage
''' <summary>
''' クラス情報をまとめたCollectionListが使用されたスペース情報
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Storage")> _
Public Class CStorage
    ''' <summary>
    ''' Created with the object, so RamList is non-Nothing unless a caller sets it so; Copy and
    ''' Equals read it without a check.
    ''' </summary>
    Private myRamList As New CRamList
    Public Property RamList() As CRamList
        Get
            Return Me.myRamList
        End Get
        Set(ByVal Value As CRamList)
            Me.myRamList = Value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Function Copy() As CStorage
        Dim info As New CStorage
        With info
            .RamList = Me.RamList.Copy()
        End With
        Return info
    End Function
    ''' <summary>
    ''' objInfo must not be Nothing, because its RamList is read first; entries are compared
    ''' position by position, so the same RAMs in another order are unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CStorage) As Boolean
        With objInfo
            If Not Me.RamList.Equals(.RamList) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class

''' <summary>
''' スペース情報基本クラス
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Storage")> _
Public Class CStorageInf
    Private myStorage As New CStorage
    Private myHardDiskList As New CHardDiskList

    Public Property Storage() As CStorage
        Get
            Return Me.myStorage
        End Get
        Set(ByVal Value As CStorage)
            Me.myStorage = Value
        End Set
    End Property

    Public Property HardDiskList() As CHardDiskList
        Get
            Return Me.myHardDiskList
        End Get
        Set(ByVal Value As CHardDiskList)
            Me.myHardDiskList = Value
        End Set
    End Property

    Public Sub New()

    End Sub


    Public Function Copy() As CStorageInf
        Dim info As New CStorageInf
        With info
            .Storage = Me.Storage.Copy()
            .HardDiskList = Me.HardDiskList.Copy()
        End With
        Return info
    End Function

	Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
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
