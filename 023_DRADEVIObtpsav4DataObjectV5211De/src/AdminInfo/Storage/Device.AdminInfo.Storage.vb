' Holds device storage data as XML-serializable objects: individual hard disks and RAM entries,
' typed lists of each, a storage object holding the RAM list, and a top-level object combining
' that storage with the hard disk list. The leaf classes keep name, type, size and usage as
' strings and compare them as ordinal strings. The lists wrap CollectionBase. Copy and Equals run
' down the tree: CStorageInf calls CStorage and CHardDiskList, CStorage calls CRamList, and each
' list calls its elements in index order. The result is a deep copy and a content comparison.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Storage


    ''' <summary>
    ''' Device.AdminInfo.HardDiskの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Storage")> _
    Public Class CHardDisk
        Inherits Object

        ''' <summary>
        ''' Name, Size and Used are text, not numbers, so equal quantities written differently, such
        ''' as "1024" and "1024.0", compare unequal.
        ''' </summary>
        Dim myName As String
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property


        Dim mySize As String
        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal Value As String)
                mySize = Value
            End Set
        End Property


        Dim myUsed As String
        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal Value As String)
                myUsed = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings let Copy and Equals run on a new instance without null checks.
            Me.myName = ""
            Me.mySize = ""
            Me.myUsed = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHardDisk
            ' インスタンスを生成
            Dim aCloneObject As New CHardDisk

            ' このインスタンス値をコピー
            With aCloneObject
                ' Assigning immutable strings is enough for an independent copy.
                .Name = Me.Name
                .Size = Me.Size
                .Used = Me.Used
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean

            ' objInfo and this instance's three strings must not be Nothing.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.Size.Equals(.Size) Then
                    Return False
                End If
                If Not Me.Used.Equals(.Used) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Device.AdminInfo.HardDiskListの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList
        Inherits CollectionBase

        ''' <summary>
        ''' Index must be 0 to Count - 1. CollectionBase rejects Nothing on set as well as on Add
        ''' and Insert.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                Return CType(List.Item(index), CHardDisk)
            End Get
            Set(ByVal Value As CHardDisk)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CHardDisk) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match by reference through Object.Equals, not through the
        ''' typed Equals, so a copied disk is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer

            Return List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CHardDisk)

            ' CollectionBase raises ArgumentException if the disk is not in the list.
            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CHardDisk) As Boolean

            Return (List.Contains(value))

        End Function

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHardDiskList

            ' インスタンスを生成
            Dim aCloneObject As New CHardDiskList

            ' 各要素をコピーする
            Dim i As Integer

            ' Copies each disk with CHardDisk.Copy, so no element object is shared. An empty list
            ' yields an empty clone.
            For i = 0 To Me.Count - 1
                aCloneObject.Add(Me.Item(i).Copy)
            Next

            ' 値がコピーされたインスタンスを返す

            Return aCloneObject

        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean

            ' インスタンスの内容を比較して返す
            If objInfo Is Nothing Then
                Return False
            End If

            With objInfo
                ' A count check first lets the positional loop index both lists with the same i.
                ' Two empty lists compare equal.
                If .Count <> Me.Count Then
                    Return False
                End If
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next

            End With
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Device.AdminInfo.Ramの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Storage")> _
    Public Class CRam
        Inherits Object

        ''' <summary>
        ''' StorageType, Size and Used are opaque strings, compared exactly in Equals.
        ''' </summary>
        Dim myStorageType As String
        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal Value As String)
                myStorageType = Value
            End Set
        End Property


        Dim mySize As String
        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal Value As String)
                mySize = Value
            End Set
        End Property


        Dim myUsed As String
        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal Value As String)
                myUsed = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myStorageType = ""
            Me.mySize = ""
            Me.myUsed = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRam
            ' インスタンスを生成
            Dim aCloneObject As New CRam

            ' このインスタンス値をコピー
            With aCloneObject
                .StorageType = Me.StorageType
                .Size = Me.Size
                .Used = Me.Used
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean

            ' objInfo and this instance's three strings must not be Nothing.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.StorageType.Equals(.StorageType) Then
                    Return False
                End If
                If Not Me.Size.Equals(.Size) Then
                    Return False
                End If
                If Not Me.Used.Equals(.Used) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Device.AdminInfo.RamListの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

        ''' <summary>
        ''' Same CollectionBase rules as the hard disk list: valid indexes are 0 to Count - 1, and
        ''' no element is ever Nothing.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(List.Item(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            Return List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As CRam) As Integer

            Return List.IndexOf(value)

        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)

            List.Insert(index, value)

        End Sub


        Public Sub Remove(ByVal value As CRam)

            List.Remove(value)

        End Sub


        ''' <summary>
        ''' Matches by reference, not by content.
        ''' </summary>
        Public Function Contains(ByVal value As CRam) As Boolean

            Return (List.Contains(value))

        End Function

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRamList

            ' インスタンスを生成
            Dim aCloneObject As New CRamList

            ' 各要素をコピーする
            Dim i As Integer

            ' Element-wise copy through CRam.Copy.
            For i = 0 To Me.Count - 1
                aCloneObject.Add(Me.Item(i).Copy)
            Next

            ' 値がコピーされたインスタンスを返す

            Return aCloneObject

        End Function

        ''' <summary>
        ''' A Nothing argument gives False. Otherwise counts must match, and then each element must
        ''' match at the same position.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean

            ' インスタンスの内容を比較して返す
            If objInfo Is Nothing Then
                Return False
            End If
            With objInfo
                If .Count <> Me.Count Then
                    Return False
                End If
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next

            End With
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Device.AdminInfo.Storageの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Storage")> _
    Public Class CStorage
        Inherits Object

        ''' <summary>
        ''' The only member of CStorage. The constructor creates it, and Copy and Equals require it
        ''' to be set.
        ''' </summary>
        Dim myRamList As CRamList
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myRamList = New CRamList
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorage
            ' インスタンスを生成
            Dim aCloneObject As New CStorage

            ' このインスタンス値をコピー
            With aCloneObject
                ' CRamList.Copy copies each element, so the clone's RAM entries are separate
                ' objects.
                .RamList = Me.RamList.Copy()
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean

            ' objInfo must not be Nothing. A Nothing RamList on the argument reaches
            ' CRamList.Equals and gives False.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.RamList.Equals(.RamList) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Device.AdminInfo.StorageInfの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        Inherits Object

        ''' <summary>
        ''' CStorageInf owns a CStorage and a CHardDiskList, both created by the constructor and
        ''' both copied and compared by delegation.
        ''' </summary>
        Dim myStorage As CStorage
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        Dim myHardDiskList As CHardDiskList
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myStorage = New CStorage
            Me.myHardDiskList = New CHardDiskList
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageInf
            ' インスタンスを生成
            Dim aCloneObject As New CStorageInf

            ' このインスタンス値をコピー
            With aCloneObject
                ' Both members are deep-copied through their own Copy methods.
                .Storage = Me.Storage.Copy()
                .HardDiskList = Me.HardDiskList.Copy()
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean

            ' objInfo and its Storage must be set, since CStorage.Equals reads the argument's
            ' RamList. A Nothing HardDiskList on the argument gives False.
            With objInfo
                ' インスタンスの内容を比較して返す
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
