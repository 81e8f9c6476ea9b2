' Groups a device's storage description and its hard-disk list into one XML-serializable object.
' Copy and Equals both pass the work on, member by member, to the Copy and Equals of
' Storage.CStorage and Storage.CHardDiskList.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
    Public Class CStorageInf

#Region "Property"

        ''' <summary>
        ''' Both members start as new instances, so Copy and Equals can call into them at once. If
        ''' Nothing is assigned through a setter, those two methods throw NullReferenceException.
        ''' </summary>
        Private myStorage As New Storage.CStorage
        Private myHardDiskList As New Storage.CHardDiskList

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

#End Region

#Region "function"
        ''' <summary> 
        ''' クラスコピー 
        ''' </summary> 
        Public Function Copy() As CStorageInf
            Dim objNewInstance As New CStorageInf
            objNewInstance.Storage = Storage.Copy
            objNewInstance.HardDiskList = HardDiskList.Copy

            Return objNewInstance
        End Function

        ''' <summary> 
        ''' 同値比較用処理 
        ''' </summary> 
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' objInfo must not be Nothing, because With dereferences it. Overloads leaves
            ' Object.Equals(Object) as it is, so Object-typed callers and collection lookups do
            ' not reach this method.
            With objInfo
                ' Storage
                If Me.Storage.Equals(.Storage) = False Then Return False
                ' HardDiskList
                If Me.HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
