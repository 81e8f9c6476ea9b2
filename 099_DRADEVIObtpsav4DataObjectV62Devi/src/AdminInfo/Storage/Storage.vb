' Holds the storage part of device admin info as XML-serializable data: CStorageInf owns a
' CStorage and a CHardDiskList, and CStorage owns a CRamList of CRam items. Each class has a Copy
' that builds a new object from every part's own Copy, and an Equals that compares part by part,
' so a part added at any level needs a line in both. Constructors create every part, so a new
' object can be copied or compared at once.
Imports System.Xml.Serialization


Namespace AdminInfo.Storage

    ''' <summary>
    ''' The XML type namespace is set here so serialized CRam lists keep the same qualified type
    ''' name, and CStorage and CStorageInf carry the same one.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV62.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits  CollectionBase
        '=========================================================================
        ' コレクションクラス
        '=========================================================================
        '----------------------------------------------------------------
        ' インデクサー
        '================================================================
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' Reads through CollectionBase's List, so an index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException; the cast is what gives callers a typed CRam.
                Return CType(List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List(index) = Value
            End Set
        End Property
        '----------------------------------------------------------------
        ' インスタンスメソッド
        ' ※コレクションクラス作成時に必要なもの
        '================================================================
        '================================================================
        ' Add
        '================================================================
        Public Function Add(ByVal value As CRam) As Integer
            ' Returns the zero-based position of the new item, for example 0 on an empty list; the
            ' same CRam added twice is not rejected here.
            Return List.Add(value)
        End Function

        '================================================================
        ' IndexOf
        '================================================================
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return List.IndexOf(value)
        End Function

        '================================================================
        ' Insert
        '================================================================
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        '================================================================
        ' Remove
        '================================================================
        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        '================================================================
        ' Contains
        '================================================================
        Public Function Contains(ByVal value As CRam) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Appends Item(i).Copy in index order, so positions match the source and an empty list
        ''' gives an empty copy; the new list holds what each CRam.Copy returns rather than the
        ''' original references.
        ''' </summary>
        Public Function Copy() As CRamList
            Dim objInfo As New CRamList
            Dim i As Integer

            For i = 0 To Count - 1
                objInfo.Add(Item(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' A Nothing argument or a different Count gives False before any item is compared, for
        ''' example 2 items against 3. Otherwise items are compared pairwise by index, so the same
        ''' items in another order give False unless CRam.Equals treats them as equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next

            Return True
        End Function
    End Class

    <XmlTypeAttribute(Namespace:="DataObjectV62.Device.AdminInfo.Storage")> _
    Public Class CStorage

        Private myRamList As CRamList

        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
        End Property

        ''' <summary>
        ''' Starting with an empty list lets Copy and Equals run on a new object.
        ''' </summary>
        Public Sub New()
            myRamList = New CRamList
        End Sub

        ''' <summary>
        ''' Only RamList is copied, and it must not be Nothing or RamList.Copy throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CStorage

            Dim objInfo As New CStorage

            With objInfo
                .RamList = RamList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since .RamList is read from it directly; the result is just
        ''' the CRamList comparison.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorage) As Boolean

            With objInfo
                If RamList.Equals(.RamList) = False Then Return False
            End With

            Return True
        End Function
    End Class

    <XmlTypeAttribute(Namespace:="DataObjectV62.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList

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

        ''' <summary>
        ''' Creating both parts here lets Copy and Equals run on a new instance without Nothing
        ''' checks.
        ''' </summary>
        Public Sub New()
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub

        Public Function Copy() As CStorageInf

            Dim objInfo As New CStorageInf

            With objInfo
                .Storage = Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
 
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; Storage is compared first, and HardDiskList is compared
        ''' only when the Storage parts are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

            With objInfo
                If Storage.Equals(.Storage) = False Then Return False
                If HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
