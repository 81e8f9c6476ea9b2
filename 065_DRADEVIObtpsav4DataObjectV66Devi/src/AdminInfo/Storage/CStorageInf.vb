' Models a device's storage details as a tree of XML-serializable objects: CStorageInf owns a
' CStorage and a CHardDiskList, and CStorage owns a typed list of CRam entries. Each parameterless
' constructor creates empty children, so a new object holds no Nothing until a setter assigns one.
' Copy walks the tree from the top and calls Copy on every child to build a separate tree. Equals
' walks the same path and returns False at the first child that differs.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage


#Region "List Ram"
    ''' <summary>
    ''' XmlType places this type in the given XML namespace when XmlSerializer writes or reads it.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase
        '
        ' Indexer
        '
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' The stored object is cast back to CRam, so an element of another type added
                ' through the untyped base list would throw here.
                Return CType(List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            ' Returns the zero-based index where the item was appended.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        ' Copy
        '
        Public Function Copy() As CRamList
            Dim objRamList As New CRamList
            Dim objItem As CRam

            ' Each element goes through its own Copy instead of being shared, so editing an item
            ' in the result leaves this list unchanged; a Nothing element would throw on the Copy
            ' call.
            For i As Integer = 0 To Count - 1
                objItem = Me.Item(i)
                objRamList.Add(objItem.Copy)
            Next

            Return objRamList
        End Function
        ' Equals
        '
        ' Compare 2 objects, return TRUE if same value for every item otherwise return FALSE
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
            Dim i As Integer
            ' A missing list never equals this one.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Items are compared by position, so the same items in another order, such as A,B
            ' against B,A, give False even though the counts match.
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class

#End Region

#Region "Storage"

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Storage")> _
    Public Class CStorage

        'Variables

        Private myRamList As CRamList

        'Constructor
        Public Sub New()
            ' Starts with an empty list, so Copy and Equals can call into RamList without a null
            ' check.
            myRamList = New CRamList
        End Sub

        'Properties
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property
        ' Copy
        ' Copy class data to another class
        Public Function Copy() As CStorage
            Dim retVal As New CStorage
            With retVal
                ' Replaces the new instance's empty list with a copy of this one.
                .RamList = Me.RamList.Copy()
            End With
            Return retVal
        End Function
        'Equals
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            ' objInfo must not be Nothing, because reading its RamList would throw.
            With objInfo
                If Not Me.RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "Storage Information"

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Storage")> _
Public Class CStorageInf

        ' Fields
        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList


        ' Properties

        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        ' Default Constructor
        Public Sub New()
            ' Both children are created here because Copy and Equals call into them without
            ' checking for Nothing.
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub

        'Copy
        '
        Public Function Copy() As CStorageInf
            Dim objStorageInf As New CStorageInf
            With objStorageInf
                .Storage = Me.Storage.Copy()
                .HardDiskList = Me.HardDiskList.Copy()
            End With

            Return objStorageInf
        End Function

        'Equals
        ' Compare 2 objects, return TRUE if same value for every item otherwise return FALSE
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo

                ' Storage is checked first, and a mismatch there returns before the hard disks are
                ' compared.
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With

            Return True
        End Function
    End Class

#End Region ' Storage Information

End Namespace
