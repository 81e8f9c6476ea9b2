Imports System.Xml.Serialization
Namespace AdminInfo.Storage

    '''-----------------------------------------------------------------------------
    ''' Project	 : Data Object
    ''' Class	 : Storage.CStorageInf
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' StrageInf information
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

        ''' <summary>
        ''' EEPROM
        ''' </summary>
        Private myStorage As CStorage

        ''' <summary>
        ''' HardDisk
        ''' </summary>
        Private myHardDiskList As CHardDiskList

        ''' <summary>
        ''' EEPROM
        ''' </summary>
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        ''' <summary>
        ''' HardDisk
        ''' </summary>
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        ''' <summary>
        ''' Constractor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Compare the specified object with the another CStorageInf object
        ''' </summary>
        ''' <param name="objInfo">
        ''' The CStorageInf object to compare
        ''' </param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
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
