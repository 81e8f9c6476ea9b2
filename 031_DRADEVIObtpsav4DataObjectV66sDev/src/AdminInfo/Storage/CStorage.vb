' Holds storage-related admin information as XML-serializable objects. CStorageInf pairs a
' CStorage, which wraps a typed list of CRam entries, with a hard disk list. Each level's Copy
' builds a new object and fills it with its children's Copy results, and each level's Equals hands
' the comparison down to its children. A deep copy or comparison therefore runs from CStorageInf
' through CStorage to every CRam. Constructors create the child objects that Copy and Equals then
' use directly.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' When serialized with XmlSerializer, the type is placed in this XML namespace, so changing
    ''' the string changes the serialized form.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66s.Device.AdminInfo.Storage")>
    Public Class CRamList
        Inherits CollectionBase


        ''' <summary>
        ''' Typed indexer over CollectionBase's inner list. An index outside 0 to Count-1 throws
        ''' from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(Me.List(index), CRam)
            End Get
            Set(ByVal value As CRam)
                Me.List(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As CRam) As Integer
            Return (Me.List.Add(value))
        End Function


        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (Me.List.IndexOf(value))
        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            Me.List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CRam)
            Me.List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CRam) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list and adds the result of each element's Copy in the same order. An empty
        ''' list yields a new empty list.
        ''' </summary>
        Public Function Copy() As CRamList
            Dim obj As New CRamList
            Dim i As Integer

            For i = 0 To Count - 1
                obj.Add(Item(i).Copy)
            Next

            Return obj
        End Function

        ''' <summary>
        ''' Compares elements by position, so the same CRam entries in a different order count as
        ''' unequal. A list of 3 compared with a list of 2 returns False at the count check. Because
        ''' this overloads rather than overrides Object.Equals, it runs only when the argument is
        ''' typed as CRamList.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next

            Return True
        End Function

    End Class
    ''' <summary>
    ''' V4.1.5110対応
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66s.Device.AdminInfo.Storage")>
    Public Class CStorage


#Region "Definition"

        ''' <summary>
        ''' The constructor creates this list so that Copy and Equals can use it on a new object.
        ''' The setter can still replace it.
        ''' </summary>
        Private myRamList As CRamList

#End Region

#Region "Property"

        ''' <summary>メインメモリリスト</summary>
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myRamList = New CRamList
        End Sub

#End Region

#Region "Public Function"

        ''' <summary>
        ''' オブジェクトを複写する
        ''' </summary>
        Public Function Copy() As CStorage

            Dim objNew As CStorage
            Dim objSrc As CStorage


            ' The new object's own empty list is replaced at once by a copy of this one's.
            objNew = New CStorage
            objSrc = Me

            With objNew
                .RamList = objSrc.RamList.Copy()
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">相手オブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean

            Dim objDest As CStorage

            objDest = objInfo

            With Me
                ' Storage equality depends only on the RAM list.
                If .RamList.Equals(objDest.RamList) = False Then Return False
            End With

            Return True

        End Function

#End Region
    End Class
    ''' <summary>
    ''' V4.1.5110対応
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66s.Device.AdminInfo.Storage")>
    Public Class CStorageInf


#Region "Definition"


        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList

#End Region


#Region "Public Property"


        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property


#End Region


#Region "Constructor"


        Public Sub New()
            ' Both children are created here because Copy and Equals call into them without
            ' checking for Nothing.
            myStorage = New CStorage()
            myHardDiskList = New CHardDiskList
        End Sub


#End Region


#Region "Public Function"

        Public Function Copy() As CStorageInf

            Dim objNew As New CStorageInf
            Dim objSrc As CStorageInf


            objSrc = Me

            With objNew
                ' Each child is copied through its own Copy, which replaces the empty child the
                ' constructor made.
                .Storage = objSrc.Storage.Copy()
                .HardDiskList = objSrc.HardDiskList.Copy()

            End With

            Return objNew
        End Function


        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean

            Dim objDest As CStorageInf

            objDest = objInfo

            With Me
                ' Storage is compared first, and HardDiskList is checked only when Storage
                ' matches.
                If Me.Storage.Equals(objDest.Storage) = False Then Return False

                If Me.HardDiskList.Equals(objDest.HardDiskList) = False Then Return False

            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
