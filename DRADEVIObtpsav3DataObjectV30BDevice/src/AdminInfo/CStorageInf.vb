Imports System.Xml.Serialization

Namespace AdminInfo

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo")> _
    Public Class CStorageInf
        ''' <summary>
        ''' Both members start as new objects so Copy and Equals can use them without a null check.
        ''' Setting either one to Nothing makes Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private myStorage As New Storage.CStorage
        Private myHardDiskList As New Storage.CHardDiskList

        '********************************************************************************
        'Properties parameters:CStorageInf.Storage
        '   Get Parameters:CStorage
        '   Set Parameters:CStorage:The object being set
        '   Comment:Get/Set Storage the CStorageInf
        '   date:        20101108
        '********************************************************************************
        Public Property Storage As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As Storage.CStorage)
                myStorage = Value
            End Set
        End Property

        '********************************************************************************
        'Properties parameters:CStorageInf.HardDiskList
        '   Get Parameters:CHardDiskList
        '   Set Parameters:CHardDiskList:The object being set
        '   Comment:Get/Set HardDiskList the CStorageInf
        '   date:        20101108
        '********************************************************************************
        Public Property HardDiskList As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As Storage.CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CStorageInf.Copy()
        '   Return Type :  CStorageInf
        '   Comment:copy the storage information
        '   date:        20101109
        '********************************************************************************
        Public Function Copy() As CStorageInf
            Dim _Info As New CStorageInf
            With _Info
                ' The copy takes each member's own Copy instead of the reference held here.
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CStorageInf.Equals(ByVal _Info As CStorageInf)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        20101109
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' objInfo must not be Nothing. Storage is compared before HardDiskList, and the method
            ' returns False at the first difference.
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
