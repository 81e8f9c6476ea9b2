' Groups the RAM part (CStorage) and the disk list (CHardDiskList) of a storage record into one
' serializable object. The constructor fills both with empty instances, and Copy builds a deep
' duplicate by calling each part's Copy. Equals compares the RAM part first, then the disks, and
' stops at the first difference.
Namespace AdminInfo.Storage

    ''' <summary>
    ''' StorageInf
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV52.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

#Region " Private Var "
        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList
#End Region

#Region "Public Var "
        ''' <summary>
        ''' Storage
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property

        ''' <summary>
        ''' HardDiskList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Public constructor 
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both members start non-Nothing, so Copy and Equals can call into them directly; a
            ' caller who assigns Nothing through a setter takes that guarantee away.
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Copy method
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageInf
            Dim objResult As CStorageInf = New CStorageInf
            With objResult
                .Storage = Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overloaded Equals methed
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' For example, two records with equal RAM lists but disks listed in a different
                ' order fail at the second check, because CHardDiskList compares by position.
                If Not Storage.Equals(.Storage) Then Return False
                If Not HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
